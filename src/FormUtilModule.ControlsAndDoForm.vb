' Opens record-editing MDI child forms by mode. DoForm maps a PickMode to a form class name and
' creates the form by reflection. It then loads the record's row, copies column values into tagged
' controls, applies caller-supplied name/value pairs and date properties, and finally shows and
' registers the form. If an open form of that type already holds the same ID in its ID control,
' that form is activated instead of creating a duplicate. The control helpers walk the control
' tree recursively so nested controls take part, and PopulateControl converts each value according
' to the field type in the control's tag.
Imports System.Reflection

Partial Module FormUtilModule
    ''' <summary>
    ''' Reads only row 0 of DT. Controls without a tag string are ignored. Specials picks which
    ''' group a call handles: True handles only controls whose tag has a special part, False only
    ''' those without one, so both groups are never filled in one call.
    ''' </summary>
    Public Sub PopulateControl(ByVal c As Control, ByVal DT As DataTable, Optional ByVal Specials As Boolean = False)
        Dim CT As String = GetControlTagString(c) : If CT = "" Then Exit Sub
        If Specials Then
            If GetSpecialPart(CT) = "" Then Exit Sub
        Else
            If GetSpecialPart(CT) <> "" Then Exit Sub
        End If

        ' Only the listed field types are copied; any other tag type leaves the control untouched.
        Dim DoNow As Boolean = False
        Select Case GetFieldType(CT)
            Case "TextField", "AutoField", "NumberField", "SingleField", "ZNumberField", "ZSingleField", "DateField",
                 "TimeField", "DateTimeField", "MoneyField", "CheckField" : DoNow = True
        End Select
        If Not DoNow Then Exit Sub

        ' The column name is the control's name after GetFormFieldConversion, matched
        ' case-insensitively. A missing column shows a message and leaves the control as it was
        ' rather than throwing.
        Dim DTFN As String = c.Name : DTFN = GetFormFieldConversion(DTFN)
        Dim FoundIt As Boolean = False
        For Each col As DataColumn In DT.Columns
            If LCase(col.ColumnName) = LCase(DTFN) Then FoundIt = True : Exit For
        Next
        If Not FoundIt Then MyMsgBox("Form field '" & DTFN & "' was not found in the datatable.", "Automation", False, "") : Exit Sub

        Dim s As Object
        Select Case GetFieldType(CT)
            Case "TextField" : s = DT.Rows(0).Item(DTFN) : If s Is Nothing Then s = ""
            Case "AutoField", "NumberField", "SingleField" : s = DT.Rows(0).Item(DTFN)
            ' Zero-suppressing types show blank text for DBNull or zero, so a stored 0 displays as
            ' an empty box rather than "0".
            Case "ZNumberField", "ZSingleField" : s = DT.Rows(0).Item(DTFN) : If IsDBNull(s) OrElse s = 0 Then s = ""
            Case "DateField" : s = GetDateStringFromMyDate(DT.Rows(0).Item(DTFN))
            Case "TimeField" : s = GetTimeStringFromMyTime(DT.Rows(0).Item(DTFN))
            Case "DateTimeField" : s = GetDateTimeString(DT.Rows(0).Item(DTFN))
            ' FormatCurrency applies the current culture's currency format, so the displayed text
            ' depends on the machine's regional settings.
            Case "MoneyField" : s = FormatCurrency(DT.Rows(0).Item(DTFN))
            Case "CheckField" : s = GetBoolean(DT.Rows(0).Item(DTFN))
        End Select

        ' A RichTextBox first takes the string as RTF. Plain text that is not valid RTF makes the
        ' Rtf setter throw, and the catch then assigns it as ordinary text. A CheckBox gets its
        ' checked state from the converted value instead.
        If TypeOf (c) Is TextBox Or TypeOf (c) Is ComboBox Or TypeOf (c) Is Label Then c.Text = s.ToString
        If TypeOf (c) Is RichTextBox Then
            Try
                CType(c, RichTextBox).Rtf = s.ToString
            Catch ex As Exception
                CType(c, RichTextBox).Text = s.ToString
            End Try
        End If
        If TypeOf (c) Is CheckBox Then CType(c, CheckBox).Checked = GetBoolean(s)
    End Sub
    ''' <summary>
    ''' Opens the accounts form only when CheckAccess returns True; the denial text is handed to
    ''' CheckAccess and nothing opens otherwise.
    ''' </summary>
    Public Sub DoAccountDetails(ByVal ID As Integer)
        If Not CheckAccess(13, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
        DoForm(PickMode.PM_Accounts, ID, Nothing, 0)                    ' do this now
    End Sub

    ''' <summary>
    ''' Depth-first, parent before its children, so nested controls inside panels or group boxes are
    ''' included.
    ''' </summary>
    Private Sub AddControlToList(ByVal C As Control, ByRef CList As List(Of Control))
        CList.Add(C)
        For Each Cx As Control In C.Controls
            AddControlToList(Cx, CList)
        Next
    End Sub
    ''' <summary>
    ''' Returns every control on the form at any depth, in parent-before-child order; the form
    ''' itself is not in the list.
    ''' </summary>
    Public Function GetAllFormControls(ByVal F As Form) As List(Of Control)
        Dim CList As New List(Of Control)
        For Each C As Control In F.Controls
            AddControlToList(C, CList)
        Next
        Return CList
    End Function
    ''' <summary>
    ''' Exact, case-sensitive name match; the first control in tree order wins, and Nothing is
    ''' returned when none matches.
    ''' </summary>
    Public Function FindFormControl(ByVal F As Form, ByVal ControlName As String) As Control
        Dim CList = GetAllFormControls(F)
        For Each C As Control In CList
            If C.Name = ControlName Then Return C
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the FormID of the form shown or activated, or 0 on any failure. DependencyID is
    ''' stored on the new form unchanged.
    ''' </summary>
    Public Function DoForm(ByVal mode As PickMode, ByVal ID As Integer, Optional ByVal Extras() As Object = Nothing,
                           Optional ByVal DependencyID As Integer = 0) As Integer
        Dim dmn As String = "", dfn As String = "", ltt As String = "", ir As String = "", Str As String = "", dt As DataTable = Nothing, RecFound As Boolean = False

        ' Each Return below calls WaitOff first so the busy indicator is never left on.
        WaitOn()                                                                                                        ' show that we are busy, in case this takes a while.
        Dim FName As String = GetModeFormName(mode)
        If FName = "" Then WaitOff() : MyMsgBox("No form name for mode: " & CStr(mode), "Automation", False, "") : Return 0

        ' After this call, dmn is used as the table name and dfn as both the ID column and the
        ' name of the control that shows the ID.
        GetModeInfo(mode, dmn, dfn, ltt, ir, "DoForm: " & FName)

        ' The duplicate check runs only for a valid ID, so new-record forms always get a new
        ' instance. Every open form of the type is scanned. If several match, each is activated
        ' and ExistID ends as the last one's FormID. A match that is not a MyBaseFormClass leaves
        ' ExistID at 0, which the caller sees as a failure even though a form was activated.
        If ValidID(ID) Then
            Dim AllForms As List(Of Form) = GetAllFormsOfType(GetFormTypeFromName(FName))
            Dim AlreadyExists As Boolean = False, ExistID As Integer = 0
            For Each F As Form In AllForms
                Dim FormControls As List(Of Control) = GetAllFormControls(F)
                For Each C As Control In FormControls
                    If C.Name = dfn Then
                        If GetInteger(C.Text) = ID Then
                            AlreadyExists = True
                            If TypeOf (F) Is MyBaseFormClass Then ExistID = CType(F, MyBaseFormClass).FormID
                            F.Activate()
                        End If
                    End If
                Next
                FormControls.Clear()
            Next
            AllForms.Clear()
            If AlreadyExists Then WaitOff() : Return ExistID                                                                ' don't create dupes (but the Return value is used to check the form exists)
        End If

        ' The form is created before the table name is checked, so each later failure must dispose
        ' it.
        Dim F1 = CreateFormFromName(FName)
        If F1 Is Nothing Then WaitOff() : MyMsgBox("Unable to create form " & FName & " for mode " & mode.ToString & ".", "Automation", True, "") : Return 0
        F1.MdiParent = GetMainFormRef()
        F1.DependencyID = DependencyID                                                                                  ' save this for later

        If dmn = "" Then WaitOff() : MyMsgBox("No table name for form " & FName, "Automation", False, "") : F1.Dispose() : Return 0

        ' The mode travels with the form in its Tag, which is the only thing distinguishing modes
        ' that share a form class.
        CType(F1, Control).Tag = mode

        ' For example, dmn = "A", dfn = "B" and ID = 7 give "Select * from A WHERE B = 7". An
        ' invalid ID leaves Str empty and dt Nothing, and the form opens blank as a new record.
        If ValidID(ID) Then Str = "Select * from " & dmn & " WHERE " & dfn & " = " & ID
        ' A failed query or an empty result aborts the load and disposes the form.
        If Str <> "" Then dt = MySQLGetDataTable(Str, False) : If Not DTHasResults(dt, False) Then WaitOff() : MyMsgBox("Unable to get data table when loading form.", "Automation", False, "") : F1.Dispose() : Return 0

        Dim CList As List(Of Control) = GetAllFormControls(F1)

        ' Only non-special fields are filled here. RecFound needs a control named dfn whose whole
        ' tag string is "AutoField"; without it the form is rejected, because that control is what
        ' the duplicate check above reads.
        For Each C As Control In CList
            If Str = "" Then
                BlankControl(C)
            Else
                PopulateControl(C, dt, False)
            End If
            If C.Name = dfn AndAlso GetControlTagString(C) = "AutoField" Then RecFound = True
        Next

        If Not RecFound Then WaitOff() : MyMsgBox("Unable to find Record ID field (" & dfn & ") in form.", "Automation", False, "") : F1.Dispose() : Return 0

        ' check what's in 'extras' now, these can be control names and values to put in those controls.
        If IsArray(Extras) Then
            ' Extras must hold name/value pairs: each even offset from LBound is a control name
            ' and the next element its text. For example, {"X","5","Y","z"} sets X to "5" and Y to
            ' "z". These run after population, so they override database values, and every control
            ' with the name receives the text.
            Dim LB As Integer = LBound(Extras), UB As Integer = UBound(Extras)
            For x As Integer = LB To UB Step 2
                Dim Cname As String = CStr(Extras(x))
                Dim Ctext As String = CStr(Extras(x + 1))

                For Each C As Control In CList
                    If C.Name = Cname Then C.Text = Ctext
                Next
            Next
        End If

        ' For these modes the date properties are reset to Date.MinValue and then set from the
        ' StartDT, EndDT and RemindDT columns when a row was loaded and the value is not DBNull.
        ' MinValue therefore stands for "no value", and the loaded table must contain those
        ' columns.
        Select Case mode
            Case PickMode.PM_Appointments
                With CType(F1, AppointmentForm)
                    .StartDT = Date.MinValue : .EndDT = Date.MinValue : .RemindDT = Date.MinValue
                    If Str <> "" Then
                        If Not IsDBNull(dt.Rows(0).Item("StartDT")) Then .StartDT = dt.Rows(0).Item("StartDT")
                        If Not IsDBNull(dt.Rows(0).Item("EndDT")) Then .EndDT = dt.Rows(0).Item("EndDT")
                        If Not IsDBNull(dt.Rows(0).Item("RemindDT")) Then .RemindDT = dt.Rows(0).Item("RemindDT")
                    End If
                End With
            Case PickMode.PM_Notes
                With CType(F1, NoteForm)
                    .StartDT = Date.MinValue
                    If Str <> "" Then
                        If Not IsDBNull(dt.Rows(0).Item("StartDT")) Then .StartDT = dt.Rows(0).Item("StartDT")
                    End If
                End With
            Case PickMode.PM_Tasks
                With CType(F1, TaskForm)
                    .StartDT = Date.MinValue : .EndDT = Date.MinValue : .RemindDT = Date.MinValue
                    If Str <> "" Then
                        If Not IsDBNull(dt.Rows(0).Item("StartDT")) Then .StartDT = dt.Rows(0).Item("StartDT")
                        If Not IsDBNull(dt.Rows(0).Item("EndDT")) Then .EndDT = dt.Rows(0).Item("EndDT")
                        If Not IsDBNull(dt.Rows(0).Item("RemindDT")) Then .RemindDT = dt.Rows(0).Item("RemindDT")
                    End If
                End With
        End Select

        ' CleanupDT is reached with dt Nothing for new records. DoSpecials and DoPrepMe run only
        ' after all fields and extras are in place, and before the form is shown.
        CleanupDT(dt)
        DoSpecials(F1)
        DoPrepMe(F1)

        WaitOff()
        MyShowForm(F1)
        ' Access is announced for this mode and ID, then recorded against the new FormID, and only
        ' then is the form-users display refreshed so it includes this form.
        NetworkAccess(mode, ID, True)                                                                                   ' we are accessing this record
        RegisterForm(F1.FormID, mode, ID)                                                                               ' record access on this form
        ShowFormUsers()                                                                                                 ' update the form users display
        Return F1.FormID
    End Function

    ''' <summary>
    ''' Looks up a public type in the program's own assembly by simple name, so the namespace is ignored and
    ''' the first match wins. Returns Nothing when there is no such type, when it is not a
    ''' MyBaseFormClass, or when construction throws.
    ''' </summary>
    Public Function CreateFormFromName(ByVal FormName As String) As MyBaseFormClass
        Try
            ' An unknown name makes FirstOrDefault return Nothing, which makes CreateInstance
            ' throw into the empty Catch. A type without a public parameterless constructor fails
            ' the same way.
            Dim F1 = TryCast(Activator.CreateInstance(Assembly.GetExecutingAssembly.GetExportedTypes.FirstOrDefault(Function(T) T.Name = FormName)), MyBaseFormClass)
            Return F1
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Uses the same simple-name lookup as CreateFormFromName but without instantiating; DoForm
    ''' uses it to find already-open forms of a mode's class. An unknown name yields Nothing.
    ''' </summary>
    Public Function GetFormTypeFromName(ByVal FormName As String) As Type
        Try
            Dim F1 = Assembly.GetExecutingAssembly.GetExportedTypes.FirstOrDefault(Function(T) T.Name = FormName)
            Return F1
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function GetModeFormName(ByVal mode As PickMode) As String               ' return the name of the Form to work with, based on the mode
        Select Case mode
            Case PickMode.PM_Clients : Return "ClientDetailsForm"
            Case PickMode.PM_ClientComments : Return "ClientCommentsForm"
            Case PickMode.PM_Services : Return "ServiceDetailsForm"
            Case PickMode.PM_Vehicles : Return "VehicleDetailsForm"
            Case PickMode.PM_LoanCar : Return "LoanCarForm"
            Case PickMode.PM_LoanCarDetails : Return "LoanCarDetailsForm"
            Case PickMode.PM_LoanComments : Return "LoanCommentsForm"
            Case PickMode.PM_BookingComments : Return "BookingCommentsForm"
            Case PickMode.PM_SMSs : Return "SMSDetailsForm"
            Case PickMode.PM_Emails : Return "EmailDetailsForm"
            Case PickMode.PM_Clock : Return "ClockDetailsForm"
            Case PickMode.PM_Time : Return "TimeDetailsForm"

            ' Several modes share one form class here and below; DoForm gives each its own table
            ' and ID field through GetModeInfo and stores the mode in the form's Tag.
            Case PickMode.PM_Sales, PickMode.PM_Jobs : Return "JobCardForm"

            Case PickMode.PM_Others, PickMode.PM_Parts : Return "PartDetailsForm"

            Case PickMode.PM_Employees : Return "EmployeeDetailsForm"
            Case PickMode.PM_Faults : Return "TextItemForm"
            Case PickMode.PM_WorkDone : Return "TextItemForm"
            Case PickMode.PM_Attachments : Return "AttachmentForm"
            Case PickMode.PM_MakeModel : Return "MMDetailsForm"
            Case PickMode.PM_Suppliers : Return "SupplierDetailsForm"
            Case PickMode.PM_Categories : Return "CategoryDetailsForm"

            Case PickMode.PM_SupplierCredits, PickMode.PM_POs, PickMode.PM_Bills : Return "POForm"

            Case PickMode.PM_Accounts : Return "AccountDetailsForm"
            Case PickMode.PM_Adjustments : Return "AdjustmentForm"
            Case PickMode.PM_Contacts : Return "ContactDetailsForm"
            Case PickMode.PM_InvAdjustments : Return "InvAdjustForm"
            Case PickMode.PM_Receipts : Return "PaymentForm"
            Case PickMode.PM_BillPayments : Return "BillPaymentForm"
            Case PickMode.PM_LabourAllocations : Return "LabourAllocationForm"

            Case PickMode.PM_StockTakes : Return "StockTakeDetailsForm"
            Case PickMode.PM_Bookings : Return "BookingDetailsForm"
            Case PickMode.PM_Diagnostic : Return "DiagnosticForm"
            Case PickMode.PM_JobClose : Return "JobCloseForm"

            Case PickMode.PM_TaxCodes : Return "TaxDetailsForm"
            Case PickMode.PM_Control : Return "ControlForm"
            Case PickMode.PM_ControlDR : Return "ControlDRForm"
            Case PickMode.PM_ControlOP : Return "ControlOPForm"
            Case PickMode.PM_TechTimes : Return "TechTimeForm"
            Case PickMode.PM_Deposits : Return "DepositForm"
            Case PickMode.PM_Payroll : Return "PayrollForm"
            Case PickMode.PM_Reconcile : Return "ReconcileForm"
            Case PickMode.PM_ClientCats : Return "ClientCatForm"
            Case PickMode.PM_Entries : Return "JournalEntryForm"
            Case PickMode.PM_Transfers : Return "TransferForm"
            Case PickMode.PM_Locations : Return "LocationDetailsForm"
            Case PickMode.PM_Users : Return "UserDetailsForm"

            Case PickMode.PM_TodoLists : Return "TodolistForm"
            Case PickMode.PM_Notes : Return "NoteForm"
            Case PickMode.PM_Tasks : Return "TaskForm"
            Case PickMode.PM_Appointments : Return "AppointmentForm"

            Case PickMode.PM_Promotions : Return "PromotionDetailsForm"
            Case PickMode.PM_Equipment : Return "EquipmentDetailsForm"
            Case PickMode.PM_Incidents : Return "IncidentDetailsForm"
            Case PickMode.PM_Incidents2 : Return "IncidentReportForm"
            Case PickMode.PM_Centres : Return "CentreDetailsForm"

            Case PickMode.PM_PartComments : Return "PartCommentsForm"
            Case PickMode.PM_OtherComments : Return "OtherCommentsForm"
            Case PickMode.PM_ServiceComments : Return "ServiceCommentsForm"
            Case PickMode.PM_SupplierComments : Return "SupplierCommentsForm"
            Case PickMode.PM_EmployeeComments : Return "EmployeeCommentsForm"

            Case PickMode.PM_NCs : Return "NCDetailsForm"
            Case PickMode.PM_SMsg : Return "SMDetailsForm"
            Case PickMode.PM_Funds : Return "FundDetailsForm"
            Case PickMode.PM_DRs : Return "DRForm"
            Case PickMode.PM_OPs : Return "OPForm"
            Case PickMode.PM_Rewards : Return "RewardDetailsForm"
            Case PickMode.PM_Sources : Return "SourceDetailsForm"

            Case PickMode.PM_Comment : Return "CommentForm"
            Case PickMode.PM_Audits : Return "AuditForm"

            Case PickMode.PM_CardTypes : Return "CardTypeForm"
            Case PickMode.PM_Inspections : Return "InspectionForm"
            Case PickMode.PM_MyACMessages : Return "MyACMessageForm"
            Case PickMode.PM_MyACTemplates : Return "MyACTemplateDetailsForm"
            Case PickMode.PM_Drivers : Return "DriverDetailsForm"

            ' Unmapped modes return an empty name, which DoForm reports with a message and treats
            ' as failure, returning 0.
            Case Else : Return ""
        End Select
    End Function

End Module
