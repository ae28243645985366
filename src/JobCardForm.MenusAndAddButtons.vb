' Builds the job card's runtime menus and grid image list, lays out the summary grid and the
' rounding control, and handles the toolbar buttons for services, parts, buy-ins, checklists, the
' clock and client discounts. Each button handler has its own Boolean field that is set before the
' work and cleared after it, so a click that arrives while the action is still running is ignored.
' Parts and buy-ins both need at least one job row and a current service that is neither the
' discount nor the dynamic service. CurrentSID is filled by SetCurrentService before that check.
Imports Automation.Glob.GlobModule
Imports TenTec.Windows.iGridLib
Partial Public Class JobCardForm
    Inherits MyBaseFormClass


    '#########################################################################################################################################

    Private Sub CreateJCMenus()
        ' Create Toolstrip items at runtime

        'Notes menu
        NotesMenu.Items.Add(New ToolStripMenuItem("Booking notes"))
        ' The captions are also the command keys. NotesMenu_ItemClicked compares the clicked
        ' item's Text to these exact strings, so renaming a caption here needs the same change in
        ' the handler.
        NotesMenu.Items.Add(New ToolStripMenuItem("Tech notes"))
        AddHandler NotesMenu.ItemClicked, AddressOf NotesMenu_ItemClicked


        'Nav menu
        NavMenu.Items.Add(New ToolStripMenuItem("Navigator", My.Resources.ImageResource.navigator_icon))
        ' As with the notes menu, NavMenu_ItemClicked dispatches on these caption strings.
        NavMenu.Items.Add(New ToolStripMenuItem("PROLink", My.Resources.ImageResource.prolink_icon))
        AddHandler NavMenu.ItemClicked, AddressOf NavMenu_ItemClicked

    End Sub

    Private Sub NotesMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        If TypeOf e.ClickedItem Is ToolStripMenuItem Then
            ' The TypeOf check above means other item kinds are ignored. Only a menu item's Text
            ' is used to pick the action.
            Dim v As String = CType(CType(e.ClickedItem, ToolStripMenuItem), ToolStripItem).Text

            ' The two tests are independent, but the captions differ, so at most one of them fires
            ' per click.
            If v = "Booking notes" Then

                ShowBookingNotes()
            End If

            If v = "Tech notes" Then

                ShowTechNotes()
            End If

        End If

    End Sub

    Private Sub NavMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        If TypeOf e.ClickedItem Is ToolStripMenuItem Then
            Dim v As String = CType(CType(e.ClickedItem, ToolStripMenuItem), ToolStripItem).Text

            ' "Navigator" leads to ContinueNav and "PROLink" leads to ContinuePRO. Any other
            ' caption does nothing.
            If v = "Navigator" Then ContinueNav()
            If v = "PROLink" Then ContinuePRO()
        End If
    End Sub


    Public Sub ShowBookingNotes()

        ' When JobID.Text fails ValidID, the menu item silently does nothing.
        If ValidID(JobID.Text) Then
            DoForm(PickMode.PM_BookingComments, GetInteger(JobID.Text), Nothing, 0)

        End If

    End Sub

    Public Sub ShowTechNotes()
        If ValidID(JobID.Text) Then

            ' JobID and DependencyID are assigned in the initializer, so both are set before
            ' PrepMe runs. DependencyID ties the notes form to this form's FormID.
            Dim newform As New TechNotesForm With {
                .JobID = GetInteger(JobID.Text),
                .DependencyID = FormID
            }
            newform.PrepMe()

            MyShowForm(newform)

        End If

    End Sub

    Private Sub CreateImageList()
        ' Create image list for grids


        ' add image
        Dim iimage As New ImageList

        ' The note image is the list's only entry, so it sits at index 0 for JobGrid.
        iimage.Images.Add(My.Resources.ImageResource.note_small)
        JobGrid.ImageList = iimage



    End Sub


    '#########################################################################################################################################


    ' Initialisation

    ' Load Form
    Private Sub JobCardForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Read the job card layout
        GetJCLayout()

        'Create image list
        CreateImageList()

        ' Size form
        BigForm(Me)


        ' These calls run after the layout has been read, the image list built and the form sized.
        EnableSpecialRTFFormatting(WorkDone)
        EnableSpecialRTFFormatting(Faults)

    End Sub


    Private Sub SetupSummaryGrid()
        ' Setup Summary Grid fonts
        Static Init As Boolean

        ' Init is a Static local in an instance method, so the grid is configured only on the
        ' first call for each form instance. Later calls return at once.
        If Not Init Then
            Init = True

            ' Summary grid


            SummaryGrid.Cols.Count = 2
            SummaryGrid.Rows.Count = 4
            ' Each column gets half the width less one pixel. For example, a width of 300 gives
            ' CInt(150 - 1) = 149 per column. The rows below get a quarter of the height less one,
            ' so 100 gives 24.
            SummaryGrid.Cols(0).Width = CInt(SummaryGrid.Width / 2 - 1)
            SummaryGrid.Cols(1).Width = CInt(SummaryGrid.Width / 2 - 1)

            For i As Integer = 0 To 3
                SummaryGrid.Rows(i).Height = CInt(SummaryGrid.Height / 4 - 1)
            Next

            ' CellValues takes the row index first. The labels sit in column 0, rows 0 to 3, and
            ' column 1 holds the amounts, shown as currency with two decimals.
            SummaryGrid.CellValues(0, 0) = "Total (Ex.)"
            SummaryGrid.CellValues(1, 0) = "Tax total"
            SummaryGrid.CellValues(2, 0) = "Rounding"
            SummaryGrid.CellValues(3, 0) = "Total (Inc.)"
            SummaryGrid.Cols(1).CellStyle.FormatString = "{0:C2}"
            SummaryGrid.Cols(1).CellStyle.TextAlign = iGContentAlignment.MiddleRight
        End If

    End Sub

    Private Sub PositionRounding()
        ' Position rounding
        If JobRounding.Visible AndAlso SummaryGrid.Visible Then
            Try
                ' Row 2 is the "Rounding" label row, and JobRounding is laid over that label cell.
                ' It sits 4 pixels in from the cell's left and is centred vertically. For example,
                ' a cell top of 50 and height of 24 with a control height of 20 gives a top of
                ' SummaryGrid.Top + 52. If the bounds lookup throws, the control stays where it
                ' was.
                Dim p As Rectangle = SummaryGrid.Cells(2, 0).GetBounds(False)
                JobRounding.Left = SummaryGrid.Left + p.Left + 4
                JobRounding.Top = SummaryGrid.Top + p.Top + (p.Height - JobRounding.Height) \ 2
            Catch ex As Exception

            End Try
        End If

    End Sub


    ' Cancel form
    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub


    Private FIRunningPart As Boolean
    Private Sub PartBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PartBut.Click
        ' This guard stops a second click from starting another part picklist while the first is
        ' still running.
        If FIRunningPart Then Exit Sub
        FIRunningPart = True

        ' Do add part

        DoAddPart()

        FIRunningPart = False

    End Sub

    Private Sub DoAddPart()

        ' CheckCurrentService shows its own message box on failure, so here the routine just
        ' exits.
        If CheckCurrentService() = False Then Exit Sub

        ' Call picklist
        DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    Private Function CheckCurrentService() As Boolean

        ' The checks run in order: there must be job rows, then a valid current service, then a
        ' service that is neither the discount nor the dynamic one. The first check that fails
        ' shows its message and returns False.
        If JobGrid.Rows.Count = 0 Then
            MyMsgBox("You must add a service first.", "Automation", False, "")
            Return False
        End If

        ' Find current service
        SetCurrentService()

        ' If no current, bail
        If ValidID(CurrentSID) = False Then
            MyMsgBox("No current service.", "Automation", False, "")
            Return False
        End If

        ' Cannot add parts to discount
        If CurrentSID = DiscountServiceID Then
            MyMsgBox("Cannot add parts to discount.", "Automation", False, "")
            Return False
        End If

        ' Cannot add parts to dynamic
        If CurrentSID = DynamicServiceID Then
            MyMsgBox("Cannot add parts to gift card.", "Automation", False, "")
            Return False
        End If

        Return True

    End Function


    Private FIRunningService As Boolean
    Private Sub ServiceBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ServiceBut.Click
        If FIRunningService Then Exit Sub
        FIRunningService = True

        ' Do add service

        DoAddService()

        FIRunningService = False

    End Sub

    Private Sub DoAddService()


        ' Call picklist
        DoPicklist(PickMode.PM_Services, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub


    Private FIRunningBuyIn As Boolean
    Private Sub BuyInBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuyInBut.Click
        If FIRunningBuyIn Then Exit Sub
        FIRunningBuyIn = True

        ' Do buy in

        DoAddBuyIn()

        FIRunningBuyIn = False

    End Sub

    Private Sub DoAddBuyIn()

        ' These are the same four checks as CheckCurrentService, written inline, and they must
        ' pass before the job is saved.
        If JobGrid.Rows.Count = 0 Then
            MyMsgBox("You must add a service first.", "Automation", False, "")
            Exit Sub
        End If

        ' Find current service
        SetCurrentService()

        ' If no current, bail
        If ValidID(CurrentSID) = False Then
            MyMsgBox("No current service.", "Automation", False, "")
            Exit Sub
        End If

        ' Cannot add parts to discount
        If CurrentSID = DiscountServiceID Then
            MyMsgBox("Cannot add parts to discount.", "Automation", False, "")
            Exit Sub
        End If

        ' Cannot add parts to dynamic
        If CurrentSID = DynamicServiceID Then
            MyMsgBox("Cannot add parts to gift card.", "Automation", False, "")
            Exit Sub
        End If

        ' Save job
        If SaveJob("BuyIn", False) Then


            ' This is reached only when SaveJob succeeds.
            CheckJobStatus()

            ' Call picklist
            If JobType.Text = "Credit" Then

                ' The job type chooses the buy-in path. Credit opens the parts picklist with mode
                ' argument 4. Estimate opens a purchase order for this job and current service.
                ' Any other type opens a bill.
                DoPicklist(PickMode.PM_Parts, False, "", FormID, 0, "", 4, False, False, False, Nothing)

            ElseIf JobType.Text = "Estimate" Then

                DoPurchaseOrder(0, GetInteger(JobID.Text), CurrentSID, True, 0)


            Else

                DoBill(0, GetInteger(JobID.Text), CurrentSID, 0, False)


            End If

        End If

    End Sub

    Private IsCLRunning As Boolean

    Private Sub ChecklistsBut_Click(sender As Object, e As EventArgs) Handles ChecklistsBut.Click
        If IsCLRunning Then Exit Sub
        IsCLRunning = True

        DOJCCheckLists()

        IsCLRunning = False
    End Sub

    Private Sub DOJCCheckLists()

        ' The header grows only with the parts that have valid IDs. For example: "Job: 42
        ' Client: <company>     Rego: <plate>      ".
        Dim rptheader As String = "Job: " & JobID.Text & "     "

        If ValidID(ClientID.Text) Then

            rptheader = rptheader & "Client: " & ClientCompany.Text & "     "

        End If


        If ValidID(VehicleID.Text) Then

            rptheader = rptheader & "Rego: " & Registration.Text & "      "

        End If


        ' Save any changes to job
        If DoSaveJob("Checklists") = True Then

            ' Checklists open only if DoSaveJob returns True. The name is trimmed, so a blank
            ' first name leaves just the company.
            ShowJobChecklists(FormID, GetInteger(JobID.Text), GetInteger(ClientID.Text), rptheader, Trim(FirstName.Text & " " & ClientCompany.Text))

        End If

    End Sub

    Private FIClockRunning As Boolean
    Private Sub ClockBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClockBut.Click
        If FIClockRunning Then Exit Sub
        FIClockRunning = True

        DoClock()

        FIClockRunning = False
    End Sub

    Private Sub DoClock()
        ' The clock button passes the command string "clock on/off" to MainOption.
        MainOption("clock on/off")
    End Sub
    Private Sub CheckClientDiscount()

        ' Check for client discount
        Dim ClientDP As Double = GetDouble(ClientDiscountParts.Text)
        Dim ClientDL As Double = GetDouble(ClientDiscountLabour.Text)

        ' The prompt appears when either rate is nonzero, but a note is built only for a positive
        ' rate. A negative rate leaves its note empty.
        If ClientDP <> 0.0R Or ClientDL <> 0.0R Then
            ' we have a discount
            Dim i As Integer
            Dim DPNote As String = ""
            Dim DLNote As String = ""

            If ClientDP > 0.0R Then
                DPNote = CStr(ClientDP) & "% parts"
                If ClientDiscountPartsNote.Text <> "" Then DPNote = DPNote & " (" & ClientDiscountPartsNote.Text & ")"
            End If

            If ClientDL > 0.0R Then
                DLNote = CStr(ClientDL) & "% labour"
                If ClientDiscountLabourNote.Text <> "" Then DLNote = DLNote & " (" & ClientDiscountLabourNote.Text & ")"
            End If

            ' For example, parts 10 and labour 5 give the prompt "10% parts/5% labour" plus any
            ' note text in brackets.
            If YesNo("Do you wish to apply this client's discount of " & DPNote & "/" & DLNote & "?", "Apply discount?") Then
                ' JobFigures is called before JobCurrentLabourTotal and JobCurrentPartsTotal are
                ' read below.
                JobFigures()
                Dim DPAmount As Decimal
                Dim DLAmount As Decimal
                ' Each amount is a percentage of its total, worked in Double and then converted to
                ' Decimal. For example, a labour total of 200 at 5 gives 10.
                DLAmount = CDec(CDbl(JobCurrentLabourTotal) * ClientDL / 100)
                DPAmount = CDec(CDbl(JobCurrentPartsTotal) * ClientDP / 100)

                ' FindSidPid returns -1 when it finds no match. The labour discount is the
                ' discount service's own row, with part ID 0, and it is created if missing and
                ' then looked up again.
                i = FindSidPid(DiscountServiceID, 0)

                If i = -1 Then
                    AddServiceToJobCard(DiscountServiceID, -1, False, 0, False)
                    i = FindSidPid(DiscountServiceID, 0)
                End If

                JobChange(i, "Total (Inc.)", DLAmount)
                SetJobItemText(i, DLNote)


                ' The parts discount is the discount service's row for DiscountPartID. Like the
                ' labour row, it is added when absent and then found again, so each discount
                ' updates a single row.
                i = FindSidPid(DiscountServiceID, DiscountPartID)

                If i = -1 Then
                    AddPartToJobCard(DiscountServiceID, DiscountPartID, 0, False, 0, False, True)
                    i = FindSidPid(DiscountServiceID, DiscountPartID)
                End If

                JobChange(i, "Total (Inc.)", DPAmount)
                SetJobItemText(i, DPNote)

            End If
        End If

    End Sub

End Class
