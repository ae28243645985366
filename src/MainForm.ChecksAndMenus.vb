' Runs the main form's timed background checks and links its toolbar buttons and menu items to
' actions. Each time DoFormTimer runs, it walks MyChecks in order and asks each MyCheckClass
' whether its interval has passed. A check that is due runs the routine chosen by its name,
' records the time, and can end that pass so the checks after it wait for a later pass. Buttons
' open a picklist, call MainOption with a fixed option name, or drop a context menu below
' themselves. FirstActivate handles startup: login, caption, the configured start view, then
' one-time prompts triggered by marker files.
Imports System.CodeDom
Imports System.IO
Imports System.Web
Imports Automation.Glob

Partial Public Class MainForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' One named timed check: CheckName selects the routine in DoCheck, SecondsBetween is the
    ''' minimum gap between runs, and StopAfter says whether running it ends the current pass over
    ''' MyChecks.
    ''' </summary>
    Public Class MyCheckClass
        Public CheckName As String = ""
        Public LastActivated As DateTime = DateTime.MinValue
        Public SecondsBetween As Integer = 0
        Public StopAfter As Boolean = True

        Public Sub New(TheCheckName As String, TheSecondsBetween As Integer, Optional TheStopAfter As Boolean = True)
            CheckName = TheCheckName
            SecondsBetween = TheSecondsBetween
            StopAfter = TheStopAfter

            ' Back-dates LastActivated by one full interval so the first DoCheck finds the check
            ' already due; with 60 seconds at 10:00:00 it becomes 09:59:00, and the gap of 60
            ' satisfies the >= test.
            LastActivated = DateAdd(DateInterval.Second, 0 - SecondsBetween, Date.Now)
        End Sub

        Public Function DoCheck() As Boolean
            'Returns true if funcs should stop checking

            If ShuttingDown Then Return False
            ' Returning False here runs nothing and lets the caller go on to the next check.
            If CurrentlyPerformingOperation() Then Return False

            ' DateDiff counts whole seconds, and a SecondsBetween of zero or less makes the check
            ' never run.
            If DateDiff(DateInterval.Second, LastActivated, Date.Now) >= SecondsBetween And SecondsBetween > 0 Then
                'Do action
                Try
                    ' A name that matches no case runs nothing, but LastActivated is still updated
                    ' and StopAfter is still returned.
                    Select Case CheckName
                        Case "DateTime"
                            ShowDiaryDateTime()
                        Case "Autologout"
                            CheckForTimeout()
                        Case "Active forms"
                            ShowFormUsers()
                        Case "Reminders"
                            CheckReminders()
                        Case "Remote bookings"
                            CheckRemoteBookings()
                        Case "Remote enquiries"
                            CheckRemoteEnquiries()
                        Case "SMS replies"
                            CheckSMSs()
                        Case "Site messages"
                            CheckSiteMessages()
                        Case "Invoice retrieval"
                            DoInvoiceRetrieval()
                        Case "Booking responses"
                            CheckBookingResponses()
                        Case "Ping"
                            DoPing()
                        Case "Auto-update"
                            DoAutoUpdate()
                        Case "Node"
                            CheckNode()
                        Case "MyAC-Small"
                            CheckMyAC(False)
                        Case "MyAC-Big"
                            CheckMyAC(True)
                        Case "Clocked"
                            ' Gets the time of the previous run, since LastActivated is only
                            ' updated after the Select; on the first run this is the back-dated
                            ' value set in the constructor.
                            DoClockCheck(LastActivated)
                    End Select
                Catch ex As Exception
                    ' The failure is handled here and flow continues to the timestamp update, so a
                    ' failing check waits a full interval instead of retrying on every pass.
                    HandleException(ex, "while checking " & CheckName)
                End Try

                'Update
                LastActivated = Date.Now

                ' With StopAfter True, a check that has just run tells DoFormTimer to skip the
                ' rest of the list for this pass.
                Return StopAfter
            Else
                Return False
            End If
        End Function

    End Class

    Public Overrides Sub DoFormTimer()
        If Not ShuttingDown AndAlso Not CurrentlyPerformingOperation() Then
            ' List order sets priority: checks after a due StopAfter check only run on a later
            ' pass, and only if they are still due then.
            For Each MyCheck In MyChecks
                If MyCheck.DoCheck() Then Exit For
            Next
        End If
    End Sub

    Private Sub ClientsBut_Click(sender As Object, e As EventArgs) Handles ClientsBut.Click
        DoPicklist(PickMode.PM_Clients)
    End Sub

    Private Sub VehiclesBut_Click(sender As Object, e As EventArgs) Handles VehiclesBut.Click
        DoPicklist(PickMode.PM_Vehicles)
    End Sub

    Private Sub ServicesBut_Click(sender As Object, e As EventArgs) Handles ServicesBut.Click
        DoPicklist(PickMode.PM_Services)
    End Sub

    Private Sub PartsBut_Click(sender As Object, e As EventArgs) Handles PartsBut.Click
        DoPicklist(PickMode.PM_Parts)
    End Sub

    Private Sub SuppliersBut_Click(sender As Object, e As EventArgs) Handles SuppliersBut.Click
        DoPicklist(PickMode.PM_Suppliers)
    End Sub

    ''' <summary>
    ''' Uses the clicked item's Text as the option name through a late-bound call, so the caption
    ''' must match a name that MainOption handles.
    ''' </summary>
    Sub MyMenuClick(sender As System.Object, e As System.EventArgs)
        MainOption(sender.text)
    End Sub

    Private Sub SalesBut_Click(sender As Object, e As EventArgs) Handles SalesBut.Click
        MainOption("Sales")
    End Sub

    Private Sub TaxCodesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TaxCodesToolStripMenuItem.Click

    End Sub

    Private Sub PurchasingBut_Click(sender As Object, e As EventArgs) Handles PurchasingBut.Click
        MainOption("Purchasing")
    End Sub

    Private Sub BankingBut_Click(sender As Object, e As EventArgs) Handles BankingBut.Click
        ' The menu opens at (0, Height) relative to the button, just below its bottom-left corner;
        ' the other menu buttons do the same.
        MyBankingContextMenu.Show(BankingBut, New Point(0, BankingBut.Height))
    End Sub

    Private Sub AccountsBut_Click(sender As Object, e As EventArgs) Handles AccountsBut.Click
        MyAccountsContextMenu.Show(AccountsBut, New Point(0, AccountsBut.Height))
    End Sub

    Private Sub InvoiceBut_Click(sender As Object, e As EventArgs) Handles InvoiceBut.Click
        MyInvoiceContextMenu.Show(InvoiceBut, New Point(0, InvoiceBut.Height))
    End Sub

    Private Sub TasksBut_Click(sender As Object, e As EventArgs) Handles TasksBut.Click
        MyTasksContextMenu.Show(TasksBut, New Point(0, TasksBut.Height))
    End Sub

    Private Sub EstimatesBut_Click(sender As Object, e As EventArgs) Handles EstimatesBut.Click
        MyEstimatesContextMenu.Show(EstimatesBut, New Point(0, EstimatesBut.Height))
    End Sub

    Private Sub PayrollBut_Click(sender As Object, e As EventArgs) Handles PayrollBut.Click
        MainOption("Payroll")
    End Sub

    Private Sub RecurringBillsJournalsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecurringBillsJournalsToolStripMenuItem.Click

    End Sub

    Private Sub StockTakeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockTakeToolStripMenuItem.Click

    End Sub

    Private Sub SiteSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SiteSettingsToolStripMenuItem.Click

    End Sub


    ''' <summary>
    ''' Shows the tasks icon with a note when there are unread online requests, and puts the request
    ''' count into the tasks menu's second item.
    ''' </summary>
    Public Sub ShowTaskPic()
        If HaveUnreadOnlineRequests() Then
            TasksBut.Image = My.Resources.ImageResource.tasks_note
        Else
            TasksBut.Image = My.Resources.ImageResource.tasks
        End If

        Dim MySum As Integer = NumOnlineRequests()
        If MySum = 0 Then
            ' This assumes the online requests entry sits at index 1 of MyTasksContextMenu, so
            ' that menu needs at least two items.
            MyTasksContextMenu.Items.Item(1).Text = "Online requests"
        Else
            MyTasksContextMenu.Items.Item(1).Text = "Online requests (" & MySum & ")"
        End If
    End Sub

    Private Sub MarketingBut_Click(sender As Object, e As EventArgs) Handles MarketingBut.Click
        MainOption("Marketing")
    End Sub

    Private Sub FleetManagementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FleetManagementToolStripMenuItem.Click

    End Sub


    Public Sub FirstActivate()
        ' If local login fails, stored credentials are cleared and the app shuts down before
        ' anything else runs.
        If LocalLogin() = False Then
            MySQLForgetCredentials()
            ShutDown()
            Exit Sub
        End If

        SetMainCaption(Me)

        ' At most one start view opens, and any other Startup value opens none.
        Dim MyStartup As String = GetIniVal("Diary", "Startup")

        If MyStartup = "Task view" Then
            MainOption("Local tasks")
        End If

        If MyStartup = "Job view" Then
            MainOption("Jobs")
        End If

        If MyStartup = "Sales screen" Then
            MainOption("Sales")
        End If

        ' fr.txt is a one-time marker that is deleted before the question is asked, so the prompt
        ' appears only once whatever the answer.
        Dim MyImportFileName As String = Path.Combine(AppDotPath(), "fr.txt")
        If MyFileExists(MyImportFileName) = True Then
            MyFileDelete(MyImportFileName)
            If YesNo("Would you like to import V3 settings now?", "Import V3 settings?") = True Then
                MainOption("import v3 settings")
                ' Accepting the import exits early and skips the release-notes check, so vrn.txt
                ' stays for a later start.
                Exit Sub
            End If
        End If

        ' vrn.txt works the same way as fr.txt: it is removed first, then the user is offered the
        ' release notes.
        Dim MyReleaseNotesFileName As String = Path.Combine(AppDotPath(), "vrn.txt")
        If MyFileExists(MyReleaseNotesFileName) = True Then
            MyFileDelete(MyReleaseNotesFileName)
            If YesNo("Would you like to view the release notes?", "View release notes?") = True Then
                MainOption("release notes")
            End If
        End If

    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs)
        CreateStatus("Doing something...")
    End Sub

    Private Sub PromotionReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PromotionReportToolStripMenuItem.Click

    End Sub

    Private Sub MainForm_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        ' The form's topmost state follows focus: it is turned off when the form is deactivated
        ' and back on when it is activated.
        OpTop(False)
    End Sub

    Private Sub MainForm_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        OpTop(True)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A False from InitOp stops the handler; once it succeeds, EndOp must run at the end to
        ' close the operation.
        If InitOp("Test", False, False) = False Then Exit Sub

        Dim MyForm As New STPDecForm

        MyForm.TopMost = True

        MyForm.ShowDialog()

        ' The dialog is disposed after ShowDialog returns, because a modal form is not disposed
        ' when it closes.
        MyForm?.Dispose()

        EndOp()
    End Sub

    Private Sub FormTimer_Tick(sender As Object, e As EventArgs) Handles FormTimer.Tick

    End Sub

    Private Sub HelpBut_Click(sender As Object, e As EventArgs) Handles HelpBut.Click
        MainOption("help")
    End Sub

    Private Async Sub Button1_Click_1(sender As Object, e As EventArgs)
        Dim MyRes As String = Await (New MyInternetModule.MyAsyncDownloader()).MyDownload("https://downloads.example/files/400/AutomationPrimeSetup.zip", AppDotPath() & "Crapulence1.zip")

        ' A non-empty result string from MyDownload is treated as a message and shown to the user.
        If MyRes <> "" Then MyMsgBox(MyRes, "Automation")
    End Sub

    Private Async Sub Button2_Click(sender As Object, e As EventArgs)
        Dim MyRes As String = Await (New MyInternetModule.MyAsyncDownloader()).MyDownload("https://downloads.example/files/400/AutomationPrimeSetup_2.zip", AppDotPath() & "Crapulence2.zip")

        ' Same as the handler above, but with a different source and target file.
        If MyRes <> "" Then MyMsgBox(MyRes, "Automation")
    End Sub
End Class
