' Routes a main-menu command, given as its caption text, to the screen or action it names. The
' text is trimmed and lowercased, then matched in one Select Case. Each branch opens a
' single-instance form, opens a picklist, starts an entry routine, launches a web page or shuts
' the program down, and most return at once. Many branches first call CheckAccess and stop when it
' returns False. Branches that begin with a client or vehicle pick first store an option string on
' the main form. Text that matches no case is treated as a report name and passed unchanged to
' DoReport.
Imports System.Threading
Imports MySql.Data.MySqlClient
Imports Automation.Glob

Partial Module FormUtilModule

    ''' <summary>
    ''' Only the trimmed lowercase form of s is compared, so "Cash Sale" and " cash sale " reach the
    ''' same branch. Every case label must therefore be written in lowercase, because a label
    ''' containing a capital letter could never match. Text that matches no label goes to Case Else.
    ''' </summary>
    Public Sub MainOption(s As String)

        Dim WorkString As String

        WorkString = LCase(Trim(s))

        ' Collapses any caption that begins with "online requests" onto one label. For example,
        ' "Online Requests (3)" becomes "online requests (3)", whose first 15 characters are
        ' "online requests", so it reaches that branch. Text shorter than 15 characters is
        ' compared whole.
        If Left(WorkString, 15) = "online requests" Then WorkString = "online requests"

        Select Case WorkString

            'Warning - Any new functions need to be put through valid string checks before use. Particularly sentence case.

            Case "cash sale"

                ' Cash sales skip the client picklist, and the job card starts straight away
                ' against CashClientID.
                DoJobCard(jcFuncType.NewCash, "NewCash", CashClientID, 0, False)
                Return

            Case "charge invoice"

                Dim tform As MainForm = GetMainFormRef()

                ' ClientOption is set before DoPicklist runs, so the value is already on the main
                ' form when the picklist opens with that form's FormID.
                tform.ClientOption = "create charge invoice"
                DoPicklist(PickMode.PM_Clients, False, "", tform.FormID, 0, "", 0, False, False, False, Nothing)

                Return

            Case "vehicle invoice"

                ' This notice is shown every time, before the booking dialog appears.
                MyMsgBox("Note - A vehicle invoice created this way will not be displayed on the diary.", "Automation", False, "")
                Dim tform As MainForm = GetMainFormRef()

                Dim result As DialogResult
                Using f As New NewBookingForm
                    result = f.ShowDialog
                End Using
                ' Yes starts from a client pick and No starts from a vehicle pick, each with the
                ' matching option property set on the main form. Any other result, such as closing
                ' the dialog, does nothing.
                Select Case result
                    Case DialogResult.Yes
                        tform.ClientOption = "create vehicle invoice"
                        DoPicklist(PickMode.PM_Clients, False, "", tform.FormID, 0, "", 0, False, False, False, Nothing)
                    Case DialogResult.No
                        tform.VehicleOption = "create vehicle invoice"
                        DoPicklist(PickMode.PM_Vehicles, False, "", tform.FormID, 0, "", 0, False, False, False, Nothing)
                End Select

                Return

            Case "site settings"

                DoSettings()
                Return

            Case "printer settings"

                GoToUniqueForm(GetType(PrinterSettingsForm), False, 0)
                Return

            Case "integrity check"

                IntegrityCheck()
                Return

            Case "logout"

                ' Logout and change database both call ShutDown(True), while exit calls
                ' ShutDown(False).
                ShutDown(True)
                Return

            Case "change database"

                ' Stored MySQL credentials are cleared before shutdown, so the next start no
                ' longer has them.
                MySQLForgetCredentials()
                ShutDown(True)
                Return

            Case "exit"

                ShutDown(False)
                Return

            Case "budgeting"

                ' This is the permission pattern used throughout. CheckAccess receives the
                ' function code, -1 and the denial text, and a False result ends MainOption before
                ' any form opens. Exit Sub and Return behave the same here.
                If CheckAccess(AccessFunctions.AF_Budget, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(BudgetForm), False, 0)


                Return

            Case "create estimate"

                Dim tform As MainForm = GetMainFormRef()

                tform.ClientOption = "create estimate"
                DoPicklist(PickMode.PM_Clients, False, "", tform.FormID, 0, "", 0, False, False, False, Nothing)

                Return

            Case "view estimates"

                If CheckAccess(AccessFunctions.AF_ViewSales, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                ' GoToUniqueForm returns a form ID that GetFormRefFromID turns back into a form.
                ' The TypeOf test is False for Nothing or for any other type, so the combo is only
                ' touched on a real SalesForm.
                Dim tform As MyBaseFormClass = GetFormRefFromID(GoToUniqueForm(GetType(SalesForm), False, 0))

                If TypeOf tform Is SalesForm Then
                    ' Setting the combo's text picks the "Estimates - All" entry, whereas the
                    ' "sales" branch opens the same form and leaves it as it is.
                    CType(tform, SalesForm).TypeCombo.Text = "Estimates - All"
                End If


                Return

            Case "create credit memo"

                ' Credit memos are gated by the receivables permission, unlike charge invoices and
                ' estimates, which have no check.
                If CheckAccess(AccessFunctions.AF_Receivables, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                Dim tform As MainForm = GetMainFormRef()

                tform.ClientOption = "create credit memo"
                DoPicklist(PickMode.PM_Clients, False, "", tform.FormID, 0, "", 0, False, False, False, Nothing)
                Return

            Case "receive payment"

                ' Receive payment, make deposit and the bill, transfer and credit entries below
                ' call their routines with zero for every numeric argument.
                DoReceipt(0, 0, 0)
                Return

            Case "make deposit"

                DoDeposit(0)
                Return

            Case "create statements"

                ' The statement choice is offered against the main form's ID, with "Outstanding"
                ' and "Selective" as the two options.
                GetDoubleChoice(GetMainFormRef.FormID, "Create statements", "Outstanding", "Selective")
                Return

            Case "enter bill / receive items"

                DoBill(0, 0, 0, 0, False)
                Return

            Case "pay bills"

                DoBillPayment(0, 0, 0)
                Return

            ' Labels with a doubled ampersand match only if the incoming text itself contains "&&"
            ' after lowercasing.
            Case "recurring bills && journals"

                DoRecurringBills()
                Return

            Case "transfer funds"

                DoTransfer(0, 0, 0, 0, 0)
                Return

            Case "supplier credit"

                DoCredit(0, 0, 0, 0, 0, False)
                Return

            Case "pay tax liability"

                ' Pay bills, pay tax liability and pay other payroll liability all call
                ' DoBillPayment and differ only in the third argument: 0, -2 and -1 respectively.
                DoBillPayment(0, 0, -2)
                Return

            Case "pay other payroll liability"

                DoBillPayment(0, 0, -1)
                Return

            Case "journal entry"

                DoJournalEntry(0)
                Return

            Case "import v3 settings"

                GoToUniqueForm(GetType(ImportSettingsForm), False, 0)

                Return

            Case "stock take"

                If CheckAccess(AccessFunctions.AF_StockTake, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(StockTakeForm), False, 0)
                Return

            Case "inventory"

                GoToUniqueForm(GetType(InvListForm), False, 0)
                Return

            Case "parts && inventory utility"

                If CheckAccess(AccessFunctions.AF_Inventory, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                ' The second GoToUniqueForm argument is True here and for the diary, remote
                ' bookings and online backups forms, and False for the others.
                GoToUniqueForm(GetType(InvUtilForm), True, 0)
                Return

            Case "pricing utility"

                ' The pricing utility shares the inventory permission with the parts and inventory
                ' utility.
                If CheckAccess(AccessFunctions.AF_Inventory, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(PricingForm), False, 0)
                Return

            Case "fleet management"

                ' Fleet management is gated by the HaveModule2 flag, not by CheckAccess, so any
                ' user can open it once the module is on.
                If HaveModule2 = True Then
                    GoToUniqueForm(GetType(FleetManagementForm), False, 0)
                Else
                    MyMsgBox("Fleet Management Module has not been unlocked.", "Automation", False, "")
                End If
                Return

            Case "create purchase order"

                DoPurchaseOrder(0, 0, 0, False, 0)
                Return

            Case "reconcile"

                If CheckAccess(AccessFunctions.AF_Reconcile, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                Dim tform As MainForm = GetMainFormRef()

                ' The filter restricts the account picklist to Bank and Credit Card accounts, and
                ' the main form's ID is passed as the owner.
                DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Bank' OR AccountType = 'Credit Card')", tform.FormID, 0, "", 0, False, False, False, Nothing)


                Return

            Case "process account keeping fees"

                DoProcessAKF()
                Return

            Case "update lists"

                GoToUniqueForm(GetType(UpdateListsForm), False, 0)
                Return

            Case "reset client account numbers"

                DoResetCAN()
                Return

            Case "open till"

                If CheckAccess(AccessFunctions.AF_Till, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                OpenTill()
                Return

            Case "clock on/off"

                DoClockOn()
                Return

            Case "time on/off"

                DoTimeOn()
                Return

            Case "equipment maintenance register"

                GoToUniqueForm(GetType(EquipListForm), False, 0)
                Return

            Case "incident register"

                If CheckAccess(AccessFunctions.AF_Incident, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(IncidentListForm), False, 0)
                Return

            Case "clients to export"

                GoToUniqueForm(GetType(EmailExportForm), False, 0)
                Return

            Case "clients"

                ' The master-list picklists from here on are opened with 0 as the form ID and no
                ' filter.
                DoPicklist(PickMode.PM_Clients, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "vehicles"

                DoPicklist(PickMode.PM_Vehicles, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "loan cars"

                DoPicklist(PickMode.PM_LoanCarDetails, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "services"

                DoPicklist(PickMode.PM_Services, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "parts"

                DoPicklist(PickMode.PM_Parts, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "buy-ins"

                ' Buy-ins reuse the parts picklist, distinguished only by PartsType.PT_BuyIn in
                ' the seventh argument.
                DoPicklist(PickMode.PM_Parts, False, "", 0, 0, "", PartsType.PT_BuyIn, False, False, False, Nothing)
                Return

            Case "other items"

                DoPicklist(PickMode.PM_Others, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "suppliers"

                DoPicklist(PickMode.PM_Suppliers, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "employees"

                If CheckAccess(AccessFunctions.AF_Employees, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                DoPicklist(PickMode.PM_Employees, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "makes/models"

                DoPicklist(PickMode.PM_MakeModel, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "sms message templates"

                DoPicklist(PickMode.PM_SMSs, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "email message templates"

                DoPicklist(PickMode.PM_Emails, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "non-chargeable items"

                DoPicklist(PickMode.PM_NCs, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "site messages"

                DoPicklist(PickMode.PM_SMsg, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "checklists"

                DoPicklist(PickMode.PM_Attachments, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "faults"

                DoPicklist(PickMode.PM_Faults, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "work done"

                DoPicklist(PickMode.PM_WorkDone, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "categories"

                DoPicklist(PickMode.PM_Categories, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "stock locations"

                DoPicklist(PickMode.PM_Locations, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "to-do lists"

                DoPicklist(PickMode.PM_TodoLists, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "cost centres"

                DoPicklist(PickMode.PM_Centres, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "promotions"

                DoPicklist(PickMode.PM_Promotions, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            ' Two captions lead to the same gated accounts picklist.
            Case "accounts", "chart of accounts"

                If CheckAccess(AccessFunctions.AF_Accounts, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                DoPicklist(PickMode.PM_Accounts, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "tax codes"

                DoPicklist(PickMode.PM_TaxCodes, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "sources"

                DoPicklist(PickMode.PM_Sources, False, "", 0, 0, "", 0, False, False, False, Nothing)
                Return

            Case "asq"

                ' These two utilities are opened by name through OpenUtil.
                OpenUtil("ASQ")
                Return

            Case "technical specs"

                OpenUtil("Technical Specs List")
                Return

            Case "sollatia website"

                ' Informational pages open through LaunchURL and need no permission check.
                LaunchURL("https://www.vendor.example")
                Return

            Case "sollatia support"

                LaunchURL("https://www.vendor.example/support.html")
                Return

            Case "release notes"

                LaunchURL("https://www.vendor.example/version.html")
                Return

            Case "contact us"

                LaunchURL("https://www.vendor.example/contact.html")
                Return

            Case "suggestion box"

                LaunchURL("https://www.vendor.example/suggestions.php")
                Return

            Case "auto-update"

                ' This is the only auto-update call shown, and it passes True.
                DoAutoUpdate(True)
                Return

            Case "online utility"

                GoToUniqueForm(GetType(OnlineUtilityForm), False, 0)
                Return

            Case "vehicle visuals website"

                LaunchURL("http://au.vehiclevisuals.com")
                Return

            Case "vehicle visuals animations"

                DoVV(0)
                Return

            Case "capricorn website"

                LaunchURL("http://www.capricorn.com.au")
                Return

            Case "capricorn reconciliation"

                DoCapricorn("")
                Return

            Case "sollatia quicksupport"

                DoQuickSupport()
                Return

            ' The three online captions share one gate, and the inner Select below picks the page.
            Case "online job card", "online booking form", "online reports"

                ' Server configuration is checked before HaveModule3 is read.
                CheckServerConfig()

                If HaveModule3 = False Then

                    Dim result As DialogResult

                    Using f As New TOCForm2

                        result = f.ShowDialog

                    End Using

                    ' A request is sent only when the terms form returns Yes, and any other answer
                    ' ends the branch silently.
                    If result = DialogResult.Yes Then

                        Dim pd As New Generic.Dictionary(Of String, String)

                        pd.Clear()
                        ' The database ID is the only value posted.
                        pd.Add("DBID", RemoteDBID.ToString)

                        Dim reply As String = MyPostURL("https://cloud.vendor.example/databases/ojcr.php", pd)

                        ' Only the exact reply "OK" counts as success, and any other text is shown
                        ' to the user after the error prefix.
                        If reply = "OK" Then
                            MyMsgBox("Request for online modules access has been sent.", "Automation", False, "")
                        Else
                            MyMsgBox("Unable to send request: " & reply, "Automation", False, "")
                        End If
                    End If

                    ' This exits even after a request was sent, so no page opens until the module
                    ' flag is set.
                    Exit Sub
                End If


                ' This repeats the outer normalisation, which gives the same text as WorkString
                ' for these three captions.
                Select Case LCase(Trim(s))

                    Case "online job card"

                        LaunchURL("http://www.vendor.example/jobcard")
                        Return

                    Case "online booking form"


                        LaunchURL("http://www.vendor.example/booking")
                        Return

                    Case "online reports"


                        LaunchURL("http://www.vendor.example/reports")
                        Return

                End Select

                ' Control reaches here only if the inner match fails, which the outer case labels
                ' rule out.
                Return

            Case "outstanding remote bookings"

                GoToUniqueForm(GetType(OOBForm), True, 0)
                Return


            Case "myautoconnect info"

                LaunchURL("http://www.carportal.example/dealer")
                Return

            Case "myautoconnect registration"

                ' This follows the same shape as the online modules branch, but gated by
                ' HaveModule4 and posting to a different address.
                CheckServerConfig()

                If HaveModule4 = False Then

                    Dim result As DialogResult

                    Using f As New TOCForm3

                        result = f.ShowDialog

                    End Using

                    If result = DialogResult.Yes Then

                        Dim pd As New Generic.Dictionary(Of String, String)

                        pd.Clear()
                        pd.Add("DBID", RemoteDBID.ToString)

                        Dim reply As String = MyPostURL("https://cloud.vendor.example/databases/myacr.php", pd)

                        If reply = "OK" Then
                            MyMsgBox("Request for MyAutoConnect access has been sent.", "Automation", False, "")
                        Else
                            MyMsgBox("Unable to send request: " & reply, "Automation", False, "")
                        End If
                    End If

                Else

                    ' When already registered, no request is offered and only this message
                    ' appears.
                    MyMsgBox("You are currently registered for MyAutoConnect.", "Automation", False, "")

                End If

                Exit Sub

            ' Three captions open the same help page.
            Case "contents", "help", "automation help"

                LaunchURL("https://www.vendor.example/help%204.html")
                Return

            Case "online job card help"

                LaunchURL("https://cloud.vendor.example/jobcard/help.php")
                Return

            Case "online booking form && reports help"

                LaunchURL("https://cloud.vendor.example/booking/help.php")
                Return

            Case "myautoconnect help"

                LaunchURL("http://www.vendor.example/OnlineHelp/MyAC")
                Return

            Case "single touch payroll (stp) help"

                LaunchURL("https://www.vendor.example/V4help/PS/index.htm")
                Return

            Case "about"

                ' The splash screen is reused as the about box, shown modally with its status
                ' label and progress bar hidden and ClickClose set.
                Using f As New SplashScreen
                    f.ClickClose = True
                    f.StatusLabel.Visible = False
                    f.MyProgressBar.Visible = False
                    f.ShowDialog()
                End Using

                Return

            Case "diary"

                GoToUniqueForm(GetType(DiaryForm), True, 0)
                Return

            Case "payroll"

                ' Payroll uses the same permission as the employees picklist.
                If CheckAccess(AccessFunctions.AF_Employees, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(PayrollListForm), False, 0)
                Return

            Case "purchasing"

                If CheckAccess(AccessFunctions.AF_Purchasing, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(POListForm), False, 0)
                Return

            Case "credits"

                If CheckAccess(AccessFunctions.AF_Purchasing, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                Dim tform As MyBaseFormClass = GetFormRefFromID(GoToUniqueForm(GetType(POListForm), False, 0))

                If TypeOf tform Is POListForm Then
                    ' "credits" and "purchase orders" open the same POListForm and differ only in
                    ' which option button is checked, TypeOption2 here and TypeOption4 below.
                    CType(tform, POListForm).TypeOption2.Checked = True
                End If

                Return

            Case "purchase orders"

                If CheckAccess(AccessFunctions.AF_Purchasing, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                Dim tform As MyBaseFormClass = GetFormRefFromID(GoToUniqueForm(GetType(POListForm), False, 0))

                If TypeOf tform Is POListForm Then
                    CType(tform, POListForm).TypeOption4.Checked = True
                End If


                Return

            Case "bill payments"

                If CheckAccess(AccessFunctions.AF_Payments, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(BillPayListForm), False, 0)
                Return

            Case "general ledger"

                If CheckAccess(AccessFunctions.AF_Ledger, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(LedgerForm), False, 0)
                Return

            Case "sales"

                If CheckAccess(AccessFunctions.AF_ViewSales, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(SalesForm), False, 0)
                Return


            Case "receipts"

                If CheckAccess(AccessFunctions.AF_Receipts, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(PayListForm), False, 0)
                Return

            Case "deposits"

                ' Deposits, transactions and reconciliations all share the reconcile permission
                ' with the "reconcile" branch.
                If CheckAccess(AccessFunctions.AF_Reconcile, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(DepositListForm), False, 0)
                Return

            Case "transactions"

                If CheckAccess(AccessFunctions.AF_Reconcile, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(BankingForm), False, 0)
                Return

            Case "reconciliations"

                If CheckAccess(AccessFunctions.AF_Reconcile, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

                GoToUniqueForm(GetType(ReconcileListForm), False, 0)
                Return

            Case "marketing"

                DoMarketing()
                Return

            Case "local tasks"

                ' "local tasks" and "jobs" open the same diary form and then switch it to a named
                ' view, guarded by the same TypeOf test as above.
                Dim tform As MyBaseFormClass = GetFormRefFromID(GoToUniqueForm(GetType(DiaryForm), True, 0))

                If TypeOf tform Is DiaryForm Then

                    CType(tform, DiaryForm).SwitchTo("Tasks")

                End If


                Return

            Case "online requests"

                ' Online requests open only on the machine whose client name equals CommsNode, and
                ' every other machine is told which machine is the node.
                If CommsNode <> ClientModule.GetAutomationClientName() Then
                    MyMsgBox("This computer is not the node. Only the node can view online requests." & vbCrLf & vbCrLf &
                         "The current node is: [" & CommsNode & "]", "Automation", False, "")
                Else
                    ShowRequests()
                End If

                Return

            Case "jobs"

                Dim tform As MyBaseFormClass = GetFormRefFromID(GoToUniqueForm(GetType(DiaryForm), True, 0))

                If TypeOf tform Is DiaryForm Then

                    CType(tform, DiaryForm).SwitchTo("Jobs")
                End If

                Return

            Case "online backups"

                GoToUniqueForm(GetType(OnlineBackupForm), True, 0)
                Return

            Case Else

                Try
                    ' The original s, not WorkString, is passed, so the report name keeps its case
                    ' and spacing. This is the only branch that catches exceptions, which go to
                    ' HandleException instead of escaping MainOption.
                    DoReport(s, OutputMode.STI_Viewer)
                Catch ex As Exception
                    HandleException(ex, "while reporting", "", "MainOption")
                End Try

        End Select

    End Sub

End Module
