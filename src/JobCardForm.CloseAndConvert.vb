' Handles the job card's actions for closing, converting an estimate, discounts, email, editing a
' line and importing parts. Each button handler sets its own flag around the work so that a repeat
' click during the call exits at once, and then hands off to a worker routine. Closing runs a
' fixed series of gates: empty job, blocked client, order number, discounts, profit check,
' clocked-on technicians, checklists, save, categories, parts on order and odometer. Only after
' all of them pass does it open the close form. Conversion saves the estimate, then saves the
' form's data again as a new job that links back to it through Converted. The database checks
' query directly and release their DataTables through CleanupDT.
Option Explicit On
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.IO.Ports
Imports MySql.Data.MySqlClient
Imports Syncfusion.WinForms.Controls
Imports System.ComponentModel
Imports System.Windows
Imports System.Security.Policy
Imports System.Diagnostics.Eventing
Imports Automation.Glob

Partial Public Class JobCardForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' A click that arrives while the flag is still set, such as a double click during scanning, is
    ''' ignored. The flag is cleared once DoScanMode returns.
    ''' </summary>
    Private Sub ScanBut_Click(sender As Object, e As EventArgs) Handles ScanBut.Click

        If ff Then Exit Sub

        ff = True

        DoScanMode()

        ff = False

    End Sub

    Private Sub ScanMembershipCard()

    End Sub

    Public Sub SetDiscountCard(ByVal MemNum As String)

        DCMemNum = MemNum

        ' Strips one leading and one trailing non-digit when the value is longer than two
        ' characters, so ';12345?' becomes '12345'. Values of two characters or fewer are kept as
        ' given.
        If Len(DCMemNum) > 2 Then
            If Not IsNumeric(Strings.Left(DCMemNum, 1)) Then
                DCMemNum = Strings.Right(DCMemNum, Len(DCMemNum) - 1)
            End If

            If Not IsNumeric(Strings.Right(DCMemNum, 1)) Then
                DCMemNum = Strings.Left(DCMemNum, Len(DCMemNum) - 1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a membership discount line once per job, priced as a percentage of the job's other
    ''' charges and labelled with the percent and member number.
    ''' </summary>
    Private Sub CheckDiscountCard()

        Dim CardDiscAmount As Decimal

        Dim RowIndex As Integer, JobDesc As String, ShowMemNo As Integer

        Dim DiscAmount As Decimal, Subtotal As Decimal

        ' The settings come from the Discount section of the ini file. The check runs only when
        ' Enabled is 1 and Percent is above zero.
        Dim Enabled As Integer = GetInteger(GetIniVal("Discount", "Enabled"))

        Dim Percent As Double = GetDouble(GetIniVal("Discount", "Percent"))

        ShowMemNo = GetInteger(GetIniVal("Discount", "Show"))

        If Enabled <> 1 Then Exit Sub
        If Percent <= 0 Then Exit Sub

        ' A discount line already on the job means the card was applied earlier, so nothing is
        ' recalculated on later closes.
        RowIndex = FindSidPid(DiscountServiceID, 0)

        If RowIndex = -1 Then

            ' Clearing the member number first means only a number set by ScanMembershipCard lets
            ' the discount line be added.
            SetDiscountCard("")

            ScanMembershipCard()

            If DCMemNum = "" Then Exit Sub

            AddServiceToJobCard(DiscountServiceID, -1, False, 0, False)
            RowIndex = FindSidPid(DiscountServiceID, 0)

            If Not RowIndex = -1 Then
                ' JobFigures runs first so that the summary grid includes the newly added line
                ' before it is read.
                JobFigures()

                CardDiscAmount = GetCurrency(JobGrid.CellValues(RowIndex, "Total (Inc.)"))
                ' The discount line's own total is subtracted, so the percentage is taken from the
                ' other charges only. With summary values of 200 and 50, a discount line of 0 and
                ' Percent 10, Subtotal is 250 and DiscAmount is 25.
                Subtotal = GetCurrency(SummaryGrid.CellValues(0, 1)) + GetCurrency(SummaryGrid.CellValues(1, 1)) - CardDiscAmount
                DiscAmount = Subtotal * Percent / 100

                JobChange(RowIndex, "Total (Inc.)", DiscAmount)

                JobDesc = CStr(Percent) & "%" & vbNewLine & "Member# " & DCMemNum

                SetJobItemText(RowIndex, JobDesc)

                CheckDiscountStatus(JobGrid, RowIndex)

            End If

        End If

    End Sub

    Private Sub CloseJobBut_Click(sender As Object, e As EventArgs) Handles CloseJobBut.Click

        If fg Then Exit Sub

        fg = True

        DoCloseJob()

        fg = False

    End Sub

    ''' <summary>
    ''' Each gate either shows a message or asks a question and returns early, so the close form
    ''' opens only when every check passes. Discounts are applied before the profit check compares
    ''' totals, and the job is saved before the category and on-order checks run.
    ''' </summary>
    Private Sub DoCloseJob()

        Dim Frm As JobCloseForm

        If JobGrid.Rows.Count = 0 Then
            MyMsgBox("There is nothing on this job!", "Automation", False, "")
            Exit Sub
        End If

        If ClientBlocked(CInt(ClientID.Text)) Then
            MyMsgBox("NOTE - This client has been blocked. No sales can be processed.", "Automation", False, "")
            Exit Sub
        End If

        ' Declining the prompt continues without an order number. Accepting moves focus to the
        ' field and abandons this attempt.
        If PromptOrder.Checked Then

            If OrderNumber.Text = "" Then
                If YesNo("You have not entered an order number for this job." & vbNewLine & vbNewLine &
                        "Do you wish to enter one now?", "Enter order number?") Then
                    MyControlFocus(OrderNumber)
                    Exit Sub
                End If
            End If

        End If

        ' While JustCheckedOdo is True, these discount steps are skipped, along with the
        ' technician and odometer checks below. It is reset to False before the close form opens.
        If Not JustCheckedOdo Then

            CheckClientDiscount()

            CheckDiscountCard()

        End If

        ' A False result means the profit report was shown instead, so the close stops here and
        ' has to be retried.
        If Not DoProfitCheck() Then
            Exit Sub
        End If

        If Not JustCheckedOdo Then
            ' A non-empty string lists the technicians still clocked on. The prompt tells the user
            ' they will be clocked off if closing continues.
            Dim TechnicianIDs = HaveClockedOnTechs(GetInteger(JobID.Text))
            If TechnicianIDs <> "" Then
            
                If Not YesNo("The following technicians are currently clocked on to this job:" & vbNewLine & vbNewLine &
                TechnicianIDs & vbNewLine & vbNewLine &
                "If you close the job they will be clocked off. Do you wish to continue?", "Clock techs off?") Then
                    Exit Sub
                End If
            End If

        End If

        If ChecklistsIncomplete(GetInteger(JobID.Text)) Then

            If Not YesNo("This job has some active checklists that are incomplete." & vbNewLine & vbNewLine &
                        "Do you still wish to close the job?", "Close job with incomplete checklists?") Then
                Exit Sub
            End If

        End If

        ' Saving comes after all the earlier prompts, so cancelling any of them leaves the job
        ' unsaved by this routine.
        If Not SaveJob("CloseJob", False) Then Exit Sub

        ' A False result means a part or service lacks a category. No message is shown from here.
        If Not CheckForCategories(True) Then
            Exit Sub
        End If

        Dim PartNo As String, partdesc As String
        Dim MissingStockList = ""
        ' Collects every part line flagged _OnOrder. Any one of them blocks the close, and all of
        ' them are listed in the message.
        For K = 0 To JobGrid.Rows.Count - 1

            If ValidID(JobGrid.CellValues(K, "_PartID")) And GetBoolean(JobGrid.CellValues(K, "_OnOrder")) Then

                PartNo = CType(JobGrid.CellValues(K, "Item"), String)
                partdesc = CType(JobGrid.CellValues(K, "Description"), String)

                MissingStockList &= "Part No: " & PartNo & ", Description: " & partdesc & vbNewLine

            End If

        Next

        If (MissingStockList <> "") Then

            MyMsgBox("The job cannot be closed because some parts are still on order:" &
                     vbNewLine & vbNewLine & MissingStockList, "Parts still on order", False, "")
            Exit Sub
        End If

        ' CheckOdo returning True means the vehicle details form was requested for the odometer.
        ' CheckingOdo records that, and the close stops.
        If Not JustCheckedOdo Then
            If CheckOdo() Then
                CheckingOdo = True
                Exit Sub
            End If
        End If

        CheckingOdo = False
        JustCheckedOdo = False

        ' The close itself is carried out by the JobCloseForm opened through DoForm. If that form
        ' reports HaveProblem, it is closed and disposed here.
        Frm = CType(GetFormRefFromID(DoForm(PicklistModule.PickMode.PM_JobClose, GetInteger(JobID.Text), Nothing, FormID)), JobCloseForm)
        If Frm IsNot Nothing Then
            If Frm.HaveProblem Then
                MyMsgBox("There was a problem when attempting to close the job.", "Automation", False, "")
                Frm.Close()
                Frm.Dispose()
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Counts active, incomplete checklists from two sources. The first is class 'A' text items
    ''' reached through the services on the job's service-only lines (PartID 0). The second is class
    ''' 'AA' text items stored against the job itself. A failed query adds nothing, and an invalid
    ''' JobID returns False straight away.
    ''' </summary>
    Private Function ChecklistsIncomplete(ByVal JobID As Integer) As Boolean

        If Not ValidID(JobID) Then Return False

        Dim DT As DataTable = Nothing
        Dim IncompleteCnt As Integer = 0
        Dim SQL As String

        ' DISTINCTROW keeps one row per checklist when the same service, and so the same
        ' checklist, appears on several job lines.
        SQL = "Select DISTINCTROW TextItems.TextItemID,TextItems.Title,TextItems.Active " &
                "FROM TextItems,ServiceItems,Services,JobItems " &
                "WHERE Class = 'A' " &
                "AND JobItems.JobID = " & JobID & " " &
                "AND JobItems.PartID = 0 " &
                "AND JobItems.ServiceID = Services.ServiceID " &
                "AND Services.ServiceID = ServiceItems.ServiceID " &
                "AND ServiceItems.ItemID = TextItems.TextItemID"

        If MySQLQuickQuery(SQL, DT, False) Then
            For L = 0 To DT.Rows.Count - 1
                If GetBoolean(DT.Rows(L)("Active")) Then
                    If ChecklistIncomplete(CType(DT.Rows(L)("TextItemID"), Integer), JobID) Then
                        IncompleteCnt += 1
                    End If
                End If
            Next
        End If

        ' DT is cleaned up here so it can be reused for the second query.
        CleanupDT(DT)

        SQL = "Select TextItemID,Title,Active " &
                "FROM TextItems " &
                "WHERE Class = 'AA' " &
                "AND JobID = " & JobID

        If MySQLQuickQuery(SQL, DT, False) Then
            For L = 0 To DT.Rows.Count - 1
                If GetBoolean(DT.Rows(L)("Active")) Then
                    If ChecklistIncomplete(CType(DT.Rows(L)("TextItemID"), Integer), JobID) Then
                        IncompleteCnt += 1
                    End If
                End If
            Next
        End If

        CleanupDT(DT)

        Return (IncompleteCnt > 0)

    End Function

    ''' <summary>
    ''' A checklist is incomplete when the job has fewer stored values than the checklist has
    ''' non-heading items. For example, 5 items and 3 values gives True, and 5 and 5 gives False. If
    ''' the item count query fails, AACount stays 0, so the result is False.
    ''' </summary>
    Private Function ChecklistIncomplete(ByVal TIID As Integer, ByVal JobID As Integer) As Boolean

        If Not ValidID(TIID) Or Not ValidID(JobID) Then Return False

        Dim DT As DataTable = Nothing
        Dim AACount As Integer = 0, AAVCount As Integer = 0

        If MySQLQuickQuery("Select COUNT(*) as `cnt` FROM AAItems WHERE TextItemID = " & TIID & " AND heading = 0", DT, False) Then AACount = GetInteger(DT.Rows(0)("cnt"))
        CleanupDT(DT)

        If MySQLQuickQuery("Select COUNT(*) as `cnt` FROM AAValues WHERE TextItemID = " & TIID & " AND JobID = " & JobID, DT, False) Then AAVCount = GetInteger(DT.Rows(0)("cnt"))
        CleanupDT(DT)

        Return AAVCount < AACount

    End Function

    ''' <summary>
    ''' Returns True only when profit checks are off or the newest JRV row for the job holds exactly
    ''' the current inclusive total. Otherwise, given the permission and a successful save, it runs
    ''' the profit report and logs the total, yet still returns False. For example, a report logged
    ''' at 500 lets the next close through at 500, but after a change to 520 the report runs again.
    ''' </summary>
    Private Function DoProfitCheck() As Boolean

        If Not ProfitCheck Then Return True

        Dim DT As DataTable = Nothing
        Dim JID As Integer = GetInteger(JobID.Text)

        If ValidID(JID) Then
            If MySQLQuickQuery("Select * FROM JRV WHERE JobID = " & JID & " ORDER BY ViewDT DESC LIMIT 1", DT, False) Then
                ' JobFigures refreshes JobTotalInc before the comparison.
                JobFigures()
                If DT.Rows(0)("JobValue") = GetCurrency(JobTotalInc.Text) Then
                    CleanupDT(DT)
                    Return True
                End If
            End If
            CleanupDT(DT)
        End If

        If CheckAccess(10, -1, "The current user (" & CurrentUsername & ") does not have the permission to perform a profit check. Unable to close job.") AndAlso DoSaveJob("ProfitCheck") Then
            JID = GetInteger(JobID.Text)
            DoProfitReport(JID, ProfitCheckOpt)
            LogProfitReport()
        End If

        Return False

    End Function

    ''' <summary>
    ''' Writes the row that DoProfitCheck compares against: the job, its current inclusive total,
    ''' the user and the server time from NOW().
    ''' </summary>
    Private Sub LogProfitReport()

        MySQLExecute("INSERT INTO JRV (JobID,JobValue,WhoID,ViewDT) VALUES (" & GetInteger(JobID.Text) & "," & GetCurrency(JobTotalInc.Text) & "," & CurrentUserID & ",NOW())", False, "", False)

    End Sub

    ''' <summary>
    ''' Returns True only when the user agreed to update the odometer and the vehicle details form
    ''' was requested with its Odometer box focused. Declining a prompt, having no valid vehicle, or
    ''' a failed vehicle query all return False.
    ''' </summary>
    Private Function CheckOdo() As Boolean

        Dim VehicleID As Integer, Odo As Integer, EditDT As Integer, OpenDT As Integer
        Dim JobStr As String = ""

        Dim DT As DataTable = Nothing

        VehicleID = GetInteger(Me.VehicleID.Text)
        If Not ValidID(VehicleID) Then Return False

        If Not MySQLQuickQuery("Select Odometer,LastOdoEditDate FROM Vehicles WHERE VehicleID = " & VehicleID, DT, False) Then Return False

        Odo = CInt(DT.Rows(0)("Odometer"))
        EditDT = CInt(DT.Rows(0)("LastOdoEditDate"))

        CleanupDT(DT)

        ' A zero odometer is asked about first. Declining ends the check without looking at
        ' earlier jobs, and the function returns its default False.
        If Odo = 0 Then
            If YesNo("The odometer for this vehicle is recorded as zero. Do you wish to update it now?", "Update Odometer?") Then

                Dim VDFrm As VehicleDetailsForm = TryCast(GetFormRefFromID(DoVehicleDetails(VehicleID, 0, 0)), VehicleDetailsForm)

                If VDFrm IsNot Nothing Then
                    VDFrm.Odometer.Focus()
                    VDFrm.Odometer.SelectAll()
                End If
                Return True
            End If
            Exit Function
        End If

        ' For a saved job, only lower job IDs are considered, so this job's own record is not
        ' picked up.
        If ValidID(GetInteger(JobID.Text)) Then
            JobStr = " AND JobID < " & GetInteger(JobID.Text)
        End If

        ' The newest closed, non-estimate job for the vehicle supplies the previous reading. An
        ' equal reading prompts the user to update.
        If MySQLQuickQuery("Select VehicleOdo FROM Jobs WHERE ClosedDate > 0 AND JobType <> 'Estimate' AND VehicleID = " & VehicleID & JobStr & " ORDER BY JobID DESC LIMIT 1", DT, False) Then

            If DT.Rows(0)("VehicleOdo") = Odo Then
                If YesNo("The odometer for this vehicle is the same as on the previous job. Do you wish to update it now?", "Update Odometer?") Then
                    CleanupDT(DT)

                    Dim VDFrm As VehicleDetailsForm = TryCast(GetFormRefFromID(DoVehicleDetails(VehicleID, 0, 0)), VehicleDetailsForm)

                    If VDFrm IsNot Nothing Then
                        VDFrm.Odometer.Focus()
                        VDFrm.Odometer.SelectAll()
                    End If
                    Return True
                End If

            End If

        Else

            ' When there is no earlier job, the prompt appears if the odometer was last edited
            ' before this job opened, or never (0). Both sides are integer dates.
            OpenDT = GetMyDateFromString(OpenedDate.Text)

            If EditDT < OpenDT Or EditDT = 0 Then
                If YesNo("Do you wish to update the vehicle odometer now?", "Update Odometer?") Then

                    Dim VDFrm As VehicleDetailsForm = TryCast(GetFormRefFromID(DoVehicleDetails(VehicleID, 0, 0)), VehicleDetailsForm)

                    If VDFrm IsNot Nothing Then
                        VDFrm.Odometer.Focus()
                        VDFrm.Odometer.SelectAll()
                    End If
                    Return True
                End If
            End If

        End If

        CleanupDT(DT)

        Return False

    End Function

    ''' <summary>
    ''' Returns False when Organisation matches one specific value and any job line refers to a part
    ''' or service with no valid CategoryID. Parts of type Other and items flagged System are
    ''' exempt. For any other organisation it returns True without querying.
    ''' </summary>
    Public Function CheckForCategories(Optional ByVal CheckVehicle As Boolean = True) As Boolean

        Dim SID As Integer, Success As Boolean
        Dim PID As Integer

        If Organisation = "Zalveno" Then

            Dim DT As DataTable = Nothing

            For K = 0 To JobGrid.Rows.Count - 1

                SID = CInt(JobGrid.CellValues(K, "_ServiceID"))
                PID = CInt(JobGrid.CellValues(K, "_PartID"))

                ' A line with a valid PartID is judged by the part alone. Its ServiceID is checked
                ' only on service-only lines.
                If ValidID(PID) Then
                    If MySQLQuickQuery("Select Part,PartType,System,CategoryID from Parts WHERE PartID = " & PID, DT, False) Then
                        If Not ValidID(DT.Rows(0)("CategoryID")) And DT.Rows(0)("PartType") <> "Other" And Not GetBoolean(DT.Rows(0)("System")) Then
                            Success = True
                        End If
                    End If
                    CleanupDT(DT)
                ElseIf ValidID(SID) Then
                    If MySQLQuickQuery("Select Service,System,CategoryID from Services WHERE ServiceID = " & SID, DT, False) Then
                        If Not ValidID(DT.Rows(0)("CategoryID")) And Not GetBoolean(DT.Rows(0)("System")) Then Success = True
                    End If
                    CleanupDT(DT)
                End If

            Next

            ' Success here records that an uncategorised item was found.
            If Success Then
                Return False
            End If

        End If

        Return True

    End Function

    Private Sub ConvertBut_Click(sender As Object, e As EventArgs) Handles ConvertBut.Click

        If fh Then Exit Sub

        fh = True
        DoEstimateConversion()
        fh = False

    End Sub

    ''' <summary>
    ''' Only an unconverted estimate can be converted. The estimate is saved and its identifying
    ''' fields are kept. The form is then turned into a new job that points back through Converted
    ''' and saved again. If that second save fails, all five fields are restored so the form shows
    ''' the estimate again.
    ''' </summary>
    Public Sub DoEstimateConversion()

        Dim OriginalJobID As Integer
        Dim OriginalOpenedDate As String, OriginalClosedDate As String, OriginalJobType As String, OriginalConverted As String
        Dim SumOrBook As Integer
        Dim Success As Boolean
        Dim NewJobID As Integer, NewJobType As String
        Dim DoSummary As Boolean
        Dim NoVehicle As Boolean = False

        If JobType.Text <> "Estimate" Then
            MyMsgBox("This job (" & JobType.Text & ") is not an estimate. It cannot be converted.", "Automation", False, "")
            Exit Sub
        End If

        If ValidID(Converted.Text) Then
            MyMsgBox("This estimate has already been converted to Job# " & Converted.Text, "Automation", False, "")
            Exit Sub
        End If

        ' Without a vehicle, the dialog is skipped and the estimate becomes a Charge dated today.
        If Not ValidID(VehicleID.Text) Then
            NoVehicle = True
            SumOrBook = 1
        Else

            Dim Frm As New ConvertEstimateForm

            Select Case Frm.ShowDialog()
                ' Continue (Yes) converts to a Booking and Ignore to an Invoice. Any other result
                ' cancels the conversion.
                Case DialogResult.Yes
                    SumOrBook = 0
                Case DialogResult.Ignore
                    SumOrBook = 1
                Case Else
                    SumOrBook = -1
            End Select

            Frm.Dispose()

        End If

        Select Case SumOrBook
            Case 0
                DoSummary = True
            Case 1
                DoSummary = False
            Case Else
                Exit Sub
        End Select

        ' Saving first means the stored estimate matches what is being converted.
        Success = SaveJob("Convert 1", False)

        If Not Success Then
            MyMsgBox("The current estimate was not able to be saved. Conversion failed.", "Automation", False, "")
            Exit Sub
        End If

        CheckJobStatus()

        OriginalJobID = GetInteger(JobID.Text)
        OriginalOpenedDate = OpenedDate.Text
        OriginalClosedDate = ClosedDate.Text
        OriginalJobType = JobType.Text
        OriginalConverted = Converted.Text

        ' Blanking JobID and ClosedDate lets the second save store the converted job. Its ID is
        ' read back from JobID afterwards.
        JobID.Text = ""
        ClosedDate.Text = ""
        Converted.Text = CStr(OriginalJobID)

        NewJobType = "Invoice"

        If NoVehicle Then
            NewJobType = "Charge"
            ' The opened date is written as dd/MM/yy text. A Booking is left without one.
            OpenedDate.Text = Date.Now.ToString("dd/MM/yy")
        Else
            If DoSummary Then
                NewJobType = "Booking"
                OpenedDate.Text = ""
            Else
                NewJobType = "Invoice"
                OpenedDate.Text = Date.Now.ToString("dd/MM/yy")
            End If
        End If

        JobType.Text = NewJobType

        Success = SaveJob("Convert 2", False)

        If Not Success Then
            JobID.Text = CStr(OriginalJobID)
            OpenedDate.Text = OriginalOpenedDate
            ClosedDate.Text = OriginalClosedDate
            JobType.Text = OriginalJobType
            Converted.Text = OriginalConverted
            CheckJobStatus()
            MyMsgBox("Unable to save the newly converted job. Conversion failed.", "Automation", False, "")
            Exit Sub
        End If

        CheckJobStatus()

        NewJobID = GetInteger(JobID.Text)

        ' The follow-up screen appears only if HandleEstimateConverted succeeds. A Charge opens in
        ' a job card. A Booking or Invoice opens booking details marked as a fresh conversion, and
        ' this form closes.
        If HandleEstimateConverted(OriginalJobID, NewJobID, NewJobType) Then
            If NoVehicle Then
                DoJobCard(NewJobID, "", 0, 0, False)
            Else
                Dim bdf As BookingDetailsForm = TryCast(GetFormRefFromID(DoBookingDetails(NewJobID, 0, 0, "Booking", 0, 0)), BookingDetailsForm)
                If bdf IsNot Nothing Then bdf.FreshConversion()
                Close()
            End If
        End If

    End Sub

    Private Sub DiscountBut_Click(sender As Object, e As EventArgs) Handles DiscountBut.Click

        If fi Then Exit Sub

        fi = True

        DoJCDiscount()

        fi = False

    End Sub

    ''' <summary>
    ''' Makes sure the job has both the discount service line and the discount part under it, adding
    ''' whichever is missing. The message appears only when both were already present.
    ''' </summary>
    Private Sub DoJCDiscount()

        Dim Cnt As Integer = 0

        If FindSidPid(DiscountServiceID, 0) = -1 Then
            AddServiceToJobCard(DiscountServiceID, -1, False, 0, False)
        Else
            Cnt += 1
        End If

        If FindSidPid(DiscountServiceID, DiscountPartID) = -1 Then
            AddPartToJobCard(DiscountServiceID, DiscountPartID, 0, False, 0, False, True)
        Else
            Cnt += 1
        End If

        If Cnt = 2 Then
            MyMsgBox("Discount is already part of this job.", "Automation", False, "")
        End If

    End Sub

    Private Sub DynamicBut_Click(sender As Object, e As EventArgs) Handles DynamicBut.Click

        If fj Then Exit Sub

        fj = True
        DoJCDynamic()
        fj = False

    End Sub

    Private Sub DoJCDynamic()

    End Sub

    ''' <summary>
    ''' Opens the details screen for the selected line. A part line opens part details, except the
    ''' loyalty part, which opens nothing. A service-only line opens service details with the job
    ''' caption, its hidden-hours and loyalty flags, and whether the job is closed.
    ''' </summary>
    Private Sub DoJCEdit()

        Dim row As Integer, SID As Integer, PID As Integer, HideHours As Boolean, UseLoyalty As Boolean
        Dim Closed As Boolean

        If JobGrid.Rows.Count = 0 Or JobGrid.CurRow Is Nothing Then
            MyMsgBox("Nothing to view/edit.", "Automation", False, "")
            Exit Sub
        End If

        row = JobGrid.CurRow.Index

        SID = CInt(JobGrid.CellValues(row, "_ServiceID"))
        PID = CInt(JobGrid.CellValues(row, "_PartID"))

        HideHours = GetBoolean(JobGrid.CellValues(row, "_HideHours"))
        UseLoyalty = GetBoolean(JobGrid.CellValues(row, "_UseLoyalty"))

        ' A non-empty ClosedDate counts as closed.
        Closed = (ClosedDate.Text <> "")

        If ValidID(PID) Then
            If GetInteger(PID) <> LoyaltyPartID Then
                DoPartDetails(PID, "")
            End If
        ElseIf ValidID(SID) Then
            DoServiceDetails(SID, CStr(GetJobCaption(JobType.Text, GetInteger(JobID.Text), "", "", "", "", 0, 0, True)), GetInteger(JobID.Text), HideHours, UseLoyalty, Closed)
        End If

    End Sub

    Private Sub EmailBut_Click(sender As Object, e As EventArgs) Handles EmailBut.Click

        If fk Then Exit Sub

        fk = True

        ' The Try reports any exception from emailing through HandleException, and the flag is
        ' still cleared afterwards.
        Try
            DoJCEmail()
        Catch ex As Exception
            HandleException(ex, "while emailing invoice", "", "EmailBut_Click")
        End Try

        fk = False

    End Sub

    ''' <summary>
    ''' The report type follows the job's state: a closed job gets Invoice, or Credit Memo for a
    ''' Credit, and an open job gets Summary. An Estimate always gets Estimate. The job is saved
    ''' first, and sending stops if OkToEmail refuses or no To address comes back.
    ''' </summary>
    Private Sub DoJCEmail()

        Dim ReportType As String

        If Not DoSaveJob("Email") Then Exit Sub

        If ClosedDate.Text <> "" Then
            ReportType = "Invoice"
            If JobType.Text = "Credit" Then
                ReportType = "Credit Memo"
            End If
        Else
            ReportType = "Summary"
        End If

        If JobType.Text = "Estimate" Then ReportType = "Estimate"

        If Not OkToEmail("client", ReportType, Email.Text, False) Then Exit Sub

        ' SendTo, SendCC and SendBCC start empty. An empty SendTo after confirmation ends the
        ' send.
        Dim SendTo = ""
        Dim SendCC = ""
        Dim SendBCC = ""

        ConfirmEmailAddresses(ReportType, GetInteger(ClientID.Text), "Client", SendTo, SendCC, SendBCC)

        If SendTo = "" Then Exit Sub

        DoEmailInvoice(GetInteger(JobID.Text), ReportType, GetInteger(ClientID.Text), ClientFirstLine.Text, SendTo, SendCC, False, False, SendBCC)

    End Sub
    Public Sub JobCardMyACInvoice()

        If fl Then Exit Sub

        fl = True
        JobCardMyACInvoice_()
        fl = False

    End Sub

    ''' <summary>
    ''' The job is saved first, then the report type is chosen with the same outcome as for email,
    ''' with Estimate checked first.
    ''' </summary>
    Private Sub JobCardMyACInvoice_()

        Dim ReportType As String

        If Not DoSaveJob("MyAC") Then Exit Sub

        If JobType.Text = "Estimate" Then
            ReportType = "Estimate"
        ElseIf ClosedDate.Text <> "" Then
            If JobType.Text = "Credit" Then
                ReportType = "Credit Memo"
            Else
                ReportType = "Invoice"
            End If
        Else
            ReportType = "Summary"
        End If

        DoMyACInvoice(GetInteger(JobID.Text), ReportType, GetInteger(ClientID.Text), GetInteger(VehicleID.Text), False)

    End Sub

    Private Sub FaultsBut_Click(sender As Object, e As EventArgs) Handles FaultsBut.Click

        DoPicklist(PicklistModule.PickMode.PM_Faults, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' While NavigatorLinking is set, this shows a wait message and returns True. Otherwise the
    ''' function returns its default False.
    ''' </summary>
    Public Overrides Function ExtraCancelReason() As Boolean

        If NavigatorLinking Then
            MyMsgBox("Please wait for " & GetNavType() & " to complete.", "Automation", False, "")
            Return True
        End If

    End Function
    Private Sub ImportBut_Click(sender As Object, e As EventArgs) Handles ImportBut.Click
        If fm Then Exit Sub
        fm = True
        DoNewImport()
        fm = False
    End Sub

    ''' <summary>
    ''' Reads every part from the ASQ export into memory and closes the file before touching the
    ''' job, so a read failure leaves the job unchanged. Entries whose number starts with LAB are
    ''' not looked up. Their quantity becomes the labour multiplier, and the last one read wins.
    ''' </summary>
    Private Sub DoNewImport()

        Dim ImportData As New List(Of ImportDataType)
        Dim ID As ImportDataType
        Dim DT As DataTable = Nothing
        Dim Cnt As Integer, K As Integer
        Dim Num As String = "", Price As Decimal = 0, Qty As Double = 0, Cost As Decimal = 0, Description As String = ""
        Dim QtyMult As Double, Num2 As Integer, NoMatch As Integer
        Dim ServiceID As Integer

        If Not ASQOpen() Then
            MyMsgBox("Unable to open ASQ export file.", "Automation", False, "")
            Exit Sub
        End If

        Cnt = ASQCount()

        If Cnt <= 0 Then
            MyMsgBox("No parts found in ASQ export file.", "Automation", False, "")
            ASQClose()
            Exit Sub
        End If

        For K = 0 To Cnt - 1
            If Not ASQPart(K, Num, Description, Price, Qty, Cost) Then
                MyMsgBox("Unable to retrieve part " & CStr(K) & " from ASQ export file.", "Automation", False, "")
                ASQClose()
                Exit Sub
            End If
            ID = New ImportDataType
            ID.PartNumber = Num
            ID.Description = Description
            ID.Price = Price
            ID.Quantity = Qty
            ID.UsedFor = ""
            ImportData.Add(ID)
        Next

        If Not ASQClose() Then
            MyMsgBox("Unable to close ASQ export file.", "Automation", False, "")
            Exit Sub
        End If

        QtyMult = 1
        NoMatch = 0

        ' For example, entries of LAB at 2.5, a matched part at 4 and an unknown number give a
        ' QtyMult of 2.5 and one unmatched count. If the user continues, they produce a labour
        ' line at 2.5 and the matched part at quantity 4.
        For K = 0 To ImportData.Count - 1

            If Strings.Left(ImportData(K).PartNumber, 3) = "LAB" Then
                QtyMult = ImportData(K).Quantity
            Else
                ' PartNumber goes through CreateMySQLQueryString before being placed in the query.
                ' Unmatched entries keep no valid PartID and are skipped when parts are added.
                If MySQLQuickQuery("Select PartID from Parts WHERE PartNumber = " & CreateMySQLQueryString(ImportData(K).PartNumber), DT, False) Then
                    ImportData(K).PartID = CInt(DT.Rows(0)("PartID"))
                Else
                    NoMatch += 1
                End If
                CleanupDT(DT)
            End If
        Next

        If NoMatch <= 0 Then
            GoTo SkipNoMatch
        End If

        If Not YesNo(CStr(NoMatch) & " part(s) from the import were not found in your parts listing." &
                     vbNewLine & vbNewLine & "Do you want to continue?", "Non-matching parts") Then
            Exit Sub
        End If

SkipNoMatch:

        If ImportData.Count <= 0 Then GoTo SkipImport

        ServiceID = LabourServiceID

        Num2 = FindSidPid(ServiceID, 0)

        ' An existing labour line is removed and added again so it takes the new multiplier. If
        ' CheckForBuyins returns True, the import stops instead.
        If Not Num2 = -1 Then
            If CheckForBuyins(ServiceID) Then Exit Sub
            RemoveService(ServiceID)
        End If

        AddServiceToJobCard(ServiceID, QtyMult, False, 0, False)

        For K = 0 To ImportData.Count - 1

            If Not ValidID(ImportData(K).PartID) Then Continue For

            ' Parts already on the labour service are not added twice.
            Num2 = FindSidPid(ServiceID, ImportData(K).PartID)

            If Not Num2 = -1 Then Continue For

            AddPartToJobCard(ServiceID, ImportData(K).PartID, CDbl(ImportData(K).Quantity), False, 0, False, False)

        Next

SkipImport:

        JobFigures()

    End Sub

    Private Sub JobRounding_CheckedChanged(sender As Object, e As EventArgs) Handles JobRounding.CheckedChanged
        ' Changes before FormReady are ignored. After that, rounding is reapplied before the
        ' totals are recalculated.
        If FormReady Then
            If fn Then Exit Sub
            fn = True
            CheckJobRounding()
            JobFigures()
            fn = False
        End If
    End Sub

    ''' <summary>
    ''' Each timer tick refreshes the job pictures.
    ''' </summary>
    Public Overrides Sub DoFormTimer()

        ShowJobPics()

    End Sub

End Class
