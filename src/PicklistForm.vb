Imports TenTec.Windows.iGridLib

''' <summary>
''' The list and picker window that DoPicklist_ builds and fills. With DependencyID 0 it is a plain
''' list whose buttons open, add and delete records. Any other DependencyID makes it a picker: the
''' chosen record goes back to that form's MyEvent as (Singular, ID), or as (Plural, List(Of Integer))
''' when IsMulti, and -1 sends it to SBSEvent.
''' </summary>
Public Class PicklistForm

    Public Mode As PickMode = PickMode.PM_Nothing
    ''' <summary>
    ''' True while DoPicklist_ sets the window up, so the parts checkboxes do not re-query then.
    ''' </summary>
    Public Prepping As Boolean = False
    Public IsMulti As Boolean = False
    Public TableName As String = ""
    Public IDFieldName As String = ""
    Public Singular As String = ""
    Public Plural As String = ""
    ''' <summary>
    ''' The query RefreshMyPickList runs: BaseQuery, WhereClause and OrderClause joined as
    ''' ConstructMPLQuery joins them.
    ''' </summary>
    Public SQL As String = ""
    Public BaseQuery As String = ""
    Public WhereClause As String = ""
    Public OrderClause As String = ""
    ''' <summary>
    ''' Part-type bitmask of the parts list: 1 Catalog, 2 Inventory, 4 Buy-In, 8 Rebuild.
    ''' </summary>
    Public PIBR As Integer = 0

    Private Selections As New List(Of Integer)
    Private Picked As Boolean = False

    Private Sub PicklistForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DependencyID <> 0 Then
            OKBut.Text = "Select"
            CancelBut.Visible = True
        End If
        FormReady = True
        BeginFormTimer(5000)
    End Sub

    ''' <summary>
    ''' Picks up changes other users made to this mode's records.
    ''' </summary>
    Public Overrides Sub DoFormTimer()
        CheckForListChanges(Mode)
    End Sub

    ''' <summary>
    ''' FinishForm sends "Update" through MPLMessage once a record of this mode is saved.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Update"
                RefreshMyPickList(Me, GetInteger(id))
        End Select
    End Sub

    ''' <summary>
    ''' A step-by-step picker (DependencyID -1) closed without a choice tells SBSEvent the pick was
    ''' aborted, with ID -1.
    ''' </summary>
    Public Overrides Sub ExtraFormClosingLogic()
        Picklist_SavePosition(Me)
        If DependencyID = -1 And Not Picked Then
            If IsMulti Then
                SpecificFormMessage(-1, Plural, -1)
            Else
                SpecificFormMessage(-1, Singular, -1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 0 of every list holds the record ID. Returns 0 with no current row.
    ''' </summary>
    Private Function CurrentID() As Integer
        If TheGrid.CurRow Is Nothing Then Return 0
        Return GetInteger(TheGrid.CellValues(TheGrid.CurRow.Index, 0))
    End Function

    Public Sub HighlightRecord(id As Integer, AlsoTick As Boolean)
        If Not ValidID(id) Then Exit Sub
        For r As Integer = 0 To TheGrid.Rows.Count - 1
            If GetInteger(TheGrid.CellValues(r, 0)) = id Then
                TheGrid.SetCurRow(r)
                If AlsoTick Then SetCheck(TheGrid, r, TheGrid.Cols.Count - 1, True)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ticks the rows whose ID is in values. Only the multi-select column (the last) is a checkbox.
    ''' </summary>
    Public Sub LoadSelections(values As List(Of Integer))
        For r As Integer = 0 To TheGrid.Rows.Count - 1
            If values.Contains(GetInteger(TheGrid.CellValues(r, 0))) Then SetCheck(TheGrid, r, TheGrid.Cols.Count - 1, True)
        Next
    End Sub

    Private Function TickedIDs() As List(Of Integer)
        Dim ids As New List(Of Integer)
        Dim c As Integer = TheGrid.Cols.Count - 1
        If c >= 0 AndAlso TheGrid.Cols(c).CellStyle.Type = iGCellType.Check Then
            For r As Integer = 0 To TheGrid.Rows.Count - 1
                If GetBoolean(TheGrid.Cells(r, c).Value) Then ids.Add(GetInteger(TheGrid.CellValues(r, 0)))
            Next
        End If
        Return ids
    End Function

    Public Sub RememberSelections()
        Selections = TickedIDs()
    End Sub

    ''' <summary>
    ''' RefreshMyPickList calls this after refilling the grid, which shows every row again, so the
    ''' search is applied once more here as well.
    ''' </summary>
    Public Sub RecallSelections()
        LoadSelections(Selections)
        ApplySearch()
    End Sub

    ''' <summary>
    ''' Hides the rows where no visible column contains the search text (any case) and shows the
    ''' count of the rows left.
    ''' </summary>
    Private Sub ApplySearch()
        Dim s As String = LCase(Trim(SearchText.Text))
        Dim n As Integer = 0
        For r As Integer = 0 To TheGrid.Rows.Count - 1
            Dim Show As Boolean = (s = "")
            For c As Integer = 1 To TheGrid.Cols.Count - 2
                If Show Then Exit For
                If TheGrid.Cols(c).Visible AndAlso LCase(TheGrid.CellValues(r, c) & "").Contains(s) Then Show = True
            Next
            TheGrid.Rows(r).Visible = Show
            If Show Then n += 1
        Next
        NumRecs.Text = DisplayRecordCount(n)
    End Sub

    Private Sub SearchText_TextChanged(sender As Object, e As EventArgs) Handles SearchText.TextChanged
        ApplySearch()
    End Sub

    ''' <summary>
    ''' Sends the choice to the form that asked for it, closing this window first. A multi-select
    ''' list sends the ticked IDs; a single list sends the current row's ID.
    ''' </summary>
    Private Sub DoPick()
        If IsMulti Then
            Picked = True
            LastMessage(Me, DependencyID, Plural, TickedIDs())
        Else
            Dim id As Integer = CurrentID()
            If Not ValidID(id) Then Exit Sub
            Picked = True
            LastMessage(Me, DependencyID, Singular, id)
        End If
    End Sub

    ''' <summary>
    ''' Opens the record (id 0 for a new one) through the mode's own Do... routine, or DoForm.
    ''' </summary>
    Private Sub OpenRecord(id As Integer)
        Select Case Mode
            Case PickMode.PM_Vehicles
                DoVehicleDetails(id, GetCurrentClient())
            Case PickMode.PM_Jobs, PickMode.PM_Sales
                DoJobCard(id)
            Case PickMode.PM_Parts, PickMode.PM_Received
                DoPartDetails(id)
            Case PickMode.PM_Others
                DoPartDetails(id, "Other")
            Case PickMode.PM_Services
                DoServiceDetails(id)
            Case PickMode.PM_Faults
                DoFaultDetails(id)
            Case PickMode.PM_WorkDone
                DoWorkDoneDetails(id)
            Case PickMode.PM_Attachments
                DoAttachmentDetails(id)
            Case PickMode.PM_Categories
                DoCategoryDetails(id)
            Case PickMode.PM_Accounts, PickMode.PM_Accounts_Protected
                DoAccountDetails(id)
            Case PickMode.PM_SMsg
                DoSMDetails(id)
            Case PickMode.PM_Clock
                DoClockDetails(id)
            Case Else
                DoForm(Mode, id, Nothing, 0)
        End Select
    End Sub

    Private Sub TheGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles TheGrid.CellClick
        Grid_CheckClick(TheGrid, e.RowIndex, e.ColIndex)
    End Sub

    ''' <summary>
    ''' A plain list opens the record. A single picker picks it, and a multi picker ticks or unticks
    ''' the row.
    ''' </summary>
    Private Sub TheGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles TheGrid.CellDoubleClick
        If DependencyID = 0 Then
            If EditBut.Enabled Then OpenRecord(CurrentID())
        ElseIf IsMulti Then
            If e.ColIndex <> TheGrid.Cols.Count - 1 Then Grid_CheckClick(TheGrid, e.RowIndex, TheGrid.Cols.Count - 1)
        Else
            DoPick()
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If DependencyID = 0 Then
            Close()
        Else
            DoPick()
        End If
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        OpenRecord(0)
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        Dim id As Integer = CurrentID()
        If ValidID(id) Then OpenRecord(id)
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        Dim id As Integer = CurrentID()
        If Not ValidID(id) Then Exit Sub
        If Mode = PickMode.PM_Jobs Or Mode = PickMode.PM_Sales Then
            DoDeleteJob(id)
        Else
            MyPicklistRecordDelete(Me, id, True)
            PickListIsOld(Mode)
        End If
    End Sub

    ''' <summary>
    ''' Lists the chosen client's vehicles; the vehicle list's New then adds one for this client.
    ''' </summary>
    Private Sub VehiclesBut_Click(sender As Object, e As EventArgs) Handles VehiclesBut.Click
        Dim cid As Integer = CurrentID()
        If Not ValidID(cid) Then Exit Sub
        SetCurrentClient(cid)
        DoPicklist(PickMode.PM_Vehicles, False, "ClientID = " & cid, 0, 0, "", 0, False, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' The owner of the chosen vehicle, or 0.
    ''' </summary>
    Private Function VehicleClientID(vid As Integer) As Integer
        Dim dt As DataTable = Nothing
        Dim cid As Integer = 0
        If MySQLQuickQuery("Select ClientID FROM Vehicles WHERE VehicleID = " & vid, dt, False) Then cid = GetInteger(dt.Rows(0)("ClientID"))
        CleanupDT(dt)
        Return cid
    End Function

    Private Sub ClientBut_Click(sender As Object, e As EventArgs) Handles ClientBut.Click
        Dim vid As Integer = CurrentID()
        If Not ValidID(vid) Then Exit Sub
        Dim cid As Integer = VehicleClientID(vid)
        If ValidID(cid) Then DoClientDetails(cid)
    End Sub

    Private Sub BookingBut_Click(sender As Object, e As EventArgs) Handles BookingBut.Click
        Dim id As Integer = CurrentID()
        If Not ValidID(id) Then Exit Sub
        If Mode = PickMode.PM_Vehicles Then
            DoBookingDetails(0, VehicleClientID(id), id)
        Else
            DoBookingDetails(0, id, 0)
        End If
    End Sub

    Private Sub PaymentBut_Click(sender As Object, e As EventArgs) Handles PaymentBut.Click
        Dim cid As Integer = CurrentID()
        If ValidID(cid) Then DoReceipt(0, cid, 0)
    End Sub

    Private Sub EmailBut_Click(sender As Object, e As EventArgs) Handles EmailBut.Click
        Dim cid As Integer = CurrentID()
        If Not ValidID(cid) Then Exit Sub
        Dim Email As String = GetClientEmail(cid)
        If Email = "" Then
            MyMsgBox("This client has no email address.", "Automation", False, "")
        Else
            LaunchURL("mailto:" & Email)
        End If
    End Sub

    Private Sub SMSBut_Click(sender As Object, e As EventArgs) Handles SMSBut.Click
        Dim cid As Integer = CurrentID()
        If ValidID(cid) Then JobCloseSMS(cid, 0, 0, 0, False)
    End Sub

    Private Sub MyACBut_Click(sender As Object, e As EventArgs) Handles MyACBut.Click
        Dim cid As Integer = CurrentID()
        If ValidID(cid) Then DoMyACMessageDetails(0, MyAC_GetPersonID(cid), 0, "", 0)
    End Sub

    Private Sub EnquiryBut_Click(sender As Object, e As EventArgs) Handles EnquiryBut.Click
        Dim pid As Integer = CurrentID()
        If Not ValidID(pid) Then Exit Sub
        Dim ptype As String = "", pnum As String = "", pdesc As String = ""
        Dim avail As Double = 0
        Dim apid As Integer = 0
        GetPartDetails(pid, ptype, pnum, pdesc, avail, apid)
        DoEnquiry(pnum)
    End Sub

    Private Sub ScanBut_Click(sender As Object, e As EventArgs) Handles ScanBut.Click
        GoToUniqueForm(GetType(ScanForm), False, FormID)
    End Sub

    ''' <summary>
    ''' Re-queries the parts list with the ticked part types. The part clause is always the last
    ''' condition ConstructMPLQuery adds for parts, so the old one is cut off the end and the new
    ''' one added. The choice is kept as the PickLists/PIBR default that DoPicklist_ reads.
    ''' </summary>
    Private Sub ShowParts_CheckedChanged(sender As Object, e As EventArgs) Handles ShowCatalog.CheckedChanged, ShowInventory.CheckedChanged, ShowBuyIns.CheckedChanged, ShowRebuild.CheckedChanged
        If Prepping Then Exit Sub
        Dim NewPIBR As Integer = 0
        If ShowCatalog.Checked Then NewPIBR += 1
        If ShowInventory.Checked Then NewPIBR += 2
        If ShowBuyIns.Checked Then NewPIBR += 4
        If ShowRebuild.Checked Then NewPIBR += 8

        Dim OldClause As String = GetPartClause(PIBR)
        If OldClause <> "" Then WhereClause = Strings.Left(WhereClause, Len(WhereClause) - Len(" AND " & OldClause))
        AddWhereClause(WhereClause, GetPartClause(NewPIBR))
        PIBR = NewPIBR
        SQL = BaseQuery & " " & WhereClause & " " & OrderClause
        SetIniVal("PickLists", "PIBR", PIBR.ToString)

        RefreshMyPickList(Me, 0)
    End Sub

End Class
