' Finds, creates, shows and positions the application's MDI child forms, opens record detail forms
' through DoForm, and prepares outgoing email. Open forms are found by scanning
' Application.OpenForms. New forms are built by reflection, made children of the MainForm and
' shown through MyShowForm, and their FormID is returned so callers can track them. The detail
' helpers pass DoForm a PickMode, a record id and, usually only for new records, an array of
' alternating field names and default values. Email confirmation goes through module fields that
' ConfirmEmailAddresses clears before its dialog opens and reads back after it closes, and email
' templates are HTML files under the ee folder, switched on by flags in the Custom INI section.
Imports System.Reflection
Imports Automation.Glob

Partial Module FormUtilModule
    ''' <summary>
    ''' Returns True on the first open form whose Name equals FName exactly; the form's type is not
    ''' checked.
    ''' </summary>
    Public Function FormNameExists(FName As String) As Boolean
        For Each F As Form In Application.OpenForms
            If F.Name = FName Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Only open forms deriving from MyBaseFormClass are checked. With AndShowit, the first match
    ''' is passed back through MyShowForm, which re-parents, shows and refreshes it before True is
    ''' returned.
    ''' </summary>
    Public Function FormIDExists(FormID As Integer, Optional AndShowit As Boolean = False) As Boolean
        For Each F As MyBaseFormClass In Application.OpenForms.OfType(Of MyBaseFormClass)()
            If F.FormID = FormID Then
                If AndShowit Then
                    MyShowForm(F)
                End If
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns the first open MainForm, or Nothing if there is none; MyShowForm, BigForm and DoEMS
    ''' use it as the MDI parent and as the reference for sizing.
    ''' </summary>
    Public Function GetMainFormRef() As MainForm
        For Each F As Form In Application.OpenForms
            If TypeOf F Is MainForm Then
                Return CType(F, MainForm)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Builds the form through its parameterless constructor and returns its FormID. Returns 0 for
    ''' form types not derived from MyBaseFormClass, or when any step throws, in which case the
    ''' exception is reported through DisplayException.
    ''' </summary>
    Private Function MyCreateForm(formType As Type, Optional PrepIt As Boolean = False, Optional DependencyID As Integer = 0) As Integer
        Try
            Dim NewForm As Form = CType(Activator.CreateInstance(formType), Form)
            ' PrepMe runs before DependencyID is assigned and before the form is shown, so
            ' anything PrepMe sets up is in place when the form first appears.
            If PrepIt AndAlso TypeOf NewForm Is MyBaseFormClass Then
                CType(NewForm, MyBaseFormClass).PrepMe()
            End If
            If TypeOf NewForm Is MyBaseFormClass Then
                DirectCast(NewForm, MyBaseFormClass).DependencyID = DependencyID
            End If
            MyShowForm(NewForm)
            If TypeOf NewForm Is MyBaseFormClass Then
                Return DirectCast(NewForm, MyBaseFormClass).FormID
            End If
        Catch ex As Exception
            DisplayException(ex, "while creating a form of type: " & formType.ToString, "", "MyCreateForm")
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Matches on the short type name (T.Name), not the namespace-qualified name, so the first type
    ''' in the executing assembly with that name is used, and no exception is caught here.
    ''' </summary>
    Public Function MyCreateForm_Old(FTypeName As String) As Integer
        ' Get all types in the current assembly
        Dim Types As Type() = [Assembly].GetExecutingAssembly().GetTypes()

        ' Loop through the types to find the one with the specified name
        For Each T As Type In Types
            If T.Name = FTypeName Then
                ' Create an instance of the specified form type
                Dim NewForm As Form = CType(Activator.CreateInstance(T), Form)
                MyShowForm(NewForm)
                If TypeOf NewForm Is MyBaseFormClass Then Return DirectCast(NewForm, MyBaseFormClass).FormID
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' The main form is recognised by its Name string, not its type, and is never given itself as
    ''' MDI parent; every other form becomes a child of the current MainForm.
    ''' </summary>
    Public Sub MyShowForm(F As Form)
        If F.Name <> "MainForm" Then
            F.MdiParent = GetMainFormRef()
        End If
        F.Show()
        F.Refresh()
        ' A StepForm only shows its attached form after it has itself been shown and refreshed.
        If TypeOf F Is StepForm Then
            CType(F, StepForm).ShowAttachedForm()
        End If
    End Sub
    ''' <summary>
    ''' Keeps one instance per type. If an open form of exactly this type exists, the first one is
    ''' activated, given the new DependencyID and its FormID returned (0 if it is not a
    ''' MyBaseFormClass). PrepIt is ignored in that case; a form is created only when none is open.
    ''' </summary>
    Public Function GoToUniqueForm(TheFormType As Type, Optional PrepIt As Boolean = False, Optional DependencyID As Integer = 0) As Integer
        Dim forms As List(Of Form) = GetAllFormsOfType(TheFormType)
        For Each f As Form In forms
            f.Activate()
            Dim ID As Integer = 0
            If TypeOf f Is MyBaseFormClass Then
                DirectCast(f, MyBaseFormClass).DependencyID = DependencyID
                ID = DirectCast(f, MyBaseFormClass).FormID
            End If
            ' Returning inside the loop means only the first form in the list is ever used.
            Return ID
        Next
        Return MyCreateForm(TheFormType, PrepIt, DependencyID)
    End Function
    ''' <summary>
    ''' Every open instance of the exact type is closed and disposed first, so the caller always
    ''' gets a freshly created form, with DependencyID 0.
    ''' </summary>
    Private Function CreateUniqueForm(TheFormType As Type, Optional PrepIt As Boolean = False) As Integer
        Dim forms As List(Of Form) = GetAllFormsOfType(TheFormType)
        For Each f As Form In forms
            f.Close()
            f.Dispose()
        Next
        Return MyCreateForm(TheFormType, PrepIt, 0)
    End Function
    ''' <summary>
    ''' Uses an exact type match through Is, so forms of classes derived from TheFormType are not
    ''' included.
    ''' </summary>
    Public Function GetAllFormsOfType(TheFormType As Type) As List(Of Form)
        Dim res As New List(Of Form)
        res.Clear()
        For Each F As Form In Application.OpenForms
            If F.GetType Is TheFormType Then
                res.Add(F)
            End If
        Next
        Return res
    End Function
    Public Function HaveFormOfType(TheFormType As Type) As Boolean
        For Each F As Form In Application.OpenForms
            If F.GetType Is TheFormType Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Two periods overlap when the existing StartDate is no later than the requested EndDate and
    ''' the existing EndDate is no earlier than the requested StartDate. For a request of 10 to 15,
    ''' a booking of 14 to 20 clashes (14 &lt;= 15 and 20 &gt;= 10), while 16 to 20 does not (16
    ''' &lt;= 15 fails). Returns True only when a clash exists and the user declines to continue.
    ''' </summary>
    Public Function HaveExistingBooking(VehicleID As Integer, StartDate As Integer, EndDate As Integer) As Boolean
        If MySQLCheckQuery("Select VehicleID FROM Jobs WHERE VehicleID = " & VehicleID & " AND StartDate <= " & EndDate & " AND EndDate >= " & StartDate, False) Then
            If YesNo("There is already a booking for this vehicle during the same period." & vbCrLf & "Do you wish to continue?", "Book vehicle again?") Then
                Return False
            End If
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Sizes a child form to fill the main form's client area above the option box and form list
    ''' panel. For a 1200 by 800 client area, a 60 pixel OptionBox and a 30 pixel FormListPanel, the
    ''' form becomes 1185 wide and 800 - 60 - 30 - 40 = 670 high, placed at 5,5.
    ''' </summary>
    Public Sub BigForm(F As Form)
        Dim MF As MainForm = GetMainFormRef()
        F.Width = MF.ClientSize.Width - 15
        F.Height = MF.ClientSize.Height - MF.OptionBox.Height - MF.FormListPanel.Height - 40
        F.Left = 5
        F.Top = 5
    End Sub
    Public Sub DoSettings()
        Try
            ' A user who fails the Admin access check sees the denial message and nothing is
            ' opened; any exception is passed to HandleException instead of propagating.
            If Not CheckAccess(Access.Classes.Admin, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
            DoForm(PickMode.PM_Control, 1, Nothing, 0)
        Catch ex As Exception
            HandleException(ex, "while accessing settings", "", "DoSettings")
        End Try
    End Sub
    ''' <summary>
    ''' Like the other detail helpers, this passes DoForm a PickMode, the record id, an optional
    ''' defaults array and a DependencyID; the helpers declared as Functions hand DoForm's integer
    ''' result back, while the Subs discard it.
    ''' </summary>
    Public Function DoClientDetails(id As Integer, Optional DependencyID As Integer = 0) As Integer
        Return DoForm(PickMode.PM_Clients, id, Nothing, DependencyID)
    End Function
    Public Sub DoTaxDetails(id As Integer)
        DoForm(PickMode.PM_TaxCodes, id, Nothing, 0)
    End Sub
    Public Sub DoCategoryDetails(id As Integer, Optional AppliesTo As String = "Parts")
        ' Defaults are supplied only for a new record (id 0); an existing record is opened without
        ' them, so its stored AppliesTo is not overwritten.
        If id = 0 Then
            DoForm(PickMode.PM_Categories, id, New Object() {"AppliesTo", AppliesTo}, 0)
        Else
            DoForm(PickMode.PM_Categories, id, Nothing, 0)
        End If
    End Sub
    Public Sub DoFaultDetails(id As Integer)
        ' The TheClass value is sent for both new and existing records, unlike most helpers, which
        ' send defaults only when id is 0.
        DoForm(PickMode.PM_Faults, id, New Object() {"TheClass", "F"}, 0)
    End Sub
    Public Sub DoWorkDoneDetails(id As Integer)
        DoForm(PickMode.PM_WorkDone, id, New Object() {"TheClass", "W"}, 0)
    End Sub
    Public Function DoAttachmentDetails(id As Integer) As Integer
        Return DoForm(PickMode.PM_Attachments, id, New Object() {"TheClass", "A"}, 0)
    End Function
    Public Sub DoEmployeeDetails(id As Integer)
        DoForm(PickMode.PM_Employees, id, Nothing, 0)
    End Sub
    ''' <summary>
    ''' A new fund record is pre-filled with the EmployeeID passed in, which is 0 when the caller
    ''' gives none.
    ''' </summary>
    Public Sub DoFundDetails(id As Integer, Optional EmpID As Integer = 0)
        If id = 0 Then
            DoForm(PickMode.PM_Funds, 0, New Object() {"EmployeeID", EmpID}, 0)
        Else
            DoForm(PickMode.PM_Funds, id, Nothing, 0)
        End If
    End Sub
    Public Sub DoMakeModelDetails(id As Integer)
        DoForm(PickMode.PM_MakeModel, id, Nothing, 0)
    End Sub
    Public Sub DoNCDetails(id As Integer)
        DoForm(PickMode.PM_NCs, id, Nothing, 0)
    End Sub
    Public Sub DoSupplierDetails(id As Integer)
        DoForm(PickMode.PM_Suppliers, id, Nothing, 0)
    End Sub
    Public Sub DoSMDetails(id As Integer)
        ' Id 0 is refused with a message, so this helper can only open existing site messages.
        If id = 0 Then
            MyMsgBox("Cannot create site messages.", "Automation", False, "")
            Exit Sub
        End If
        DoForm(PickMode.PM_SMsg, id, Nothing, 0)
    End Sub
    Public Function DoInspectionDetails(id As Integer, DependencyID As Integer) As Integer
        Return DoForm(PickMode.PM_Inspections, id, Nothing, DependencyID)
    End Function
    Public Function DoLoanCar(id As Integer, Optional VehicleID As Integer = 0, Optional ClientID As Integer = 0) As Integer
        ' A new loan car record is pre-filled with the given VehicleID and ClientID; an existing
        ' one gets no defaults.
        If id = 0 Then
            Return DoForm(PickMode.PM_LoanCar, id, New Object() {"VehicleID", VehicleID, "ClientID", ClientID}, 0)
        Else
            Return DoForm(PickMode.PM_LoanCar, id, Nothing, 0)
        End If
    End Function
    Public Sub DoLoanCarDetails(id As Integer)
        DoForm(PickMode.PM_LoanCarDetails, id, Nothing, 0)
    End Sub
    Public Sub DoPromotionDetails(id As Integer)
        DoForm(PickMode.PM_Promotions, id, Nothing, 0)
    End Sub
    Public Sub DoUser(id As Integer)
        DoForm(PickMode.PM_Users, id, Nothing, 0)
    End Sub
    Public Sub DoTodolist(id As Integer)
        DoForm(PickMode.PM_TodoLists, id, Nothing, 0)
    End Sub
    Public Sub DoCentreDetails(id As Integer)
        DoForm(PickMode.PM_Centres, id, Nothing, 0)
    End Sub
    Public Sub DoSMSDetails(id As Integer)
        DoForm(PickMode.PM_SMSs, id, Nothing, 0)
    End Sub
    Public Sub DoEmailDetails(id As Integer)
        DoForm(PickMode.PM_Emails, id, Nothing, 0)
    End Sub
    Public Sub DoRewardDetails(id As Integer)
        DoForm(PickMode.PM_Rewards, id, Nothing, 0)
    End Sub
    Public Sub DoSourceDetails(id As Integer)
        DoForm(PickMode.PM_Sources, id, Nothing, 0)
    End Sub
    Public Sub DoCardTypeDetails(id As Integer)
        DoForm(PickMode.PM_CardTypes, id, Nothing, 0)
    End Sub
    Public Sub DoClientCat(id As Integer)
        DoForm(PickMode.PM_ClientCats, id, Nothing, 0)
    End Sub
    Public Sub DoLocation(id As Integer)
        DoForm(PickMode.PM_Locations, id, Nothing, 0)
    End Sub
    Public Sub DoClockDetails(id As Integer, Optional jid As Integer = 0)
        ' A new clock record is linked to the job id in jid; an existing one is opened unchanged.
        If id = 0 Then
            DoForm(PickMode.PM_Clock, 0, New Object() {"JobID", jid}, 0)
        Else
            DoForm(PickMode.PM_Clock, id, Nothing, 0)
        End If
    End Sub
    Public Sub DoTimeDetails(id As Integer)
        DoForm(PickMode.PM_Time, id, Nothing, 0)
    End Sub
    Public Function DoMyACMessageDetails(id As Integer, Optional ToID As Integer = 0, Optional ReplyToID As Integer = 0, Optional Title As String = "", Optional JobID As Integer = 0) As Integer
        ' Uses ValidID rather than a test for zero; any id that ValidID rejects opens a new
        ' message with id 0 and the recipient, reply, title and job defaults.
        If ValidID(id) Then
            Return DoForm(PickMode.PM_MyACMessages, id, Nothing, 0)
        Else
            Return DoForm(PickMode.PM_MyACMessages, 0, New Object() {"ToID", ToID, "ReplyToID", ReplyToID, "Title", Title, "JobID", JobID}, 0)
        End If
    End Function
    Public Sub DoMyACTemplateDetails(id As Integer, Optional DependencyID As Integer = 0)
        DoForm(PickMode.PM_MyACTemplates, id, Nothing, DependencyID)
    End Sub
    Public Function DoVehicleDetails(id As Integer, Optional ClientID As Integer = 0, Optional DependencyID As Integer = 0) As Integer
        ' Unlike the message helper, a rejected id is passed to DoForm as given, not replaced by
        ' 0, along with the ClientID default.
        If ValidID(id) Then
            Return DoForm(PickMode.PM_Vehicles, id, Nothing, DependencyID)
        Else
            Return DoForm(PickMode.PM_Vehicles, id, New Object() {"ClientID", ClientID}, DependencyID)
        End If
    End Function
    Public Function DoPartDetails(id As Integer, Optional Typ As String = "") As Integer
        Dim aid As Integer
        ' Parts of type "Other" get no income account (0); every other type, including an empty
        ' Typ, gets the default parts income account.
        If Typ = "Other" Then
            aid = 0
        Else
            aid = GlobModule.DefPartsIncomeAcc
        End If
        If id = 0 Then
            ' PartType is added to the defaults only when Typ is not empty; the account, tax code
            ' and COGS account defaults are sent for every new part.
            If Typ <> "" Then
                Return DoForm(PickMode.PM_Parts, id, New Object() {"PartType", Typ, "AccountID", aid, "TaxCodeID", Glob.GlobModule.DefaultTaxCode, "COGSAccountID", Glob.GlobModule.DefPartsCOGSAcc}, 0)
            Else
                Return DoForm(PickMode.PM_Parts, id, New Object() {"AccountID", aid, "TaxCodeID", Glob.GlobModule.DefaultTaxCode, "COGSAccountID", Glob.GlobModule.DefPartsCOGSAcc}, 0)
            End If
        Else
            Return DoForm(PickMode.PM_Parts, id, Nothing, 0)
        End If
    End Function
    Public Sub DoComment(id As Integer, Optional LT As String = "", Optional LID As Integer = 0)
        ' A new comment is linked through LinkType and LinkID so it is attached to the record the
        ' caller names.
        If id = 0 Then
            DoForm(PickMode.PM_Comment, 0, New Object() {"LinkType", LT, "LinkID", LID}, 0)
        Else
            DoForm(PickMode.PM_Comment, id, Nothing, 0)
        End If
    End Sub
    Public Sub DoServiceDetails(id As Integer, Optional JobCaption As String = "", Optional JobID As Integer = 0, Optional HH As Boolean = False, Optional UL As Boolean = False, Optional JobIsClosed As Boolean = False)
        ' A new service gets the default services income account and tax code; the job card
        ' arguments are used only when an existing service is opened.
        If id = 0 Then
            DoForm(PickMode.PM_Services, 0, New Object() {"AccountID", GlobModule.DefServicesIncomeAcc, "TaxCodeID", Glob.GlobModule.DefaultTaxCode}, 0)
        Else
            If JobCaption <> "" Then
                Dim Hand, UseLab, IsClosed As String
                ' The flags travel as "Yes"/"No" strings and JobID as text, so HH True and UL
                ' False arrive as "HH","Yes","UL","No".
                If HH Then Hand = "Yes" Else Hand = "No"
                If UL Then UseLab = "Yes" Else UseLab = "No"
                If JobIsClosed Then IsClosed = "Yes" Else IsClosed = "No"
                DoForm(PickMode.PM_Services, id, New Object() {"FromJobCardText", JobCaption, "FromJobCardID", JobID.ToString, "HH", Hand, "UL", UseLab, "JIC", IsClosed}, 0)
            Else
                ' An existing service opened without a job caption still sends an empty
                ' FromJobCardText.
                DoForm(PickMode.PM_Services, id, New Object() {"FromJobCardText", ""}, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks, in order, that a site address is set, that the recipient has an address, that it
    ''' passes ValidEmail and, when prompt is True, that the user confirms. It returns False at the
    ''' first failure, and the messages are suppressed while IntCheckInProgress is set.
    ''' </summary>
    Public Function OkToEmail(Who As String, what As String, Email As String, Optional prompt As Boolean = False) As Boolean
        If SiteEmail = "" Then
            If Not IntCheckInProgress Then
                MyMsgBox("You must set your site email address in settings first.", "Automation", False, "")
            End If
            Return False
        End If
        If Email = "" Then
            If Not IntCheckInProgress Then
                MyMsgBox("This " & Who & " has no email address specified.", "Automation", False, "")
            End If
            Return False
        End If
        If Email <> "" And Not MyInternetModule.ValidEmail(Email) Then
            If Not IntCheckInProgress Then
                MyMsgBox("Invalid email address.", "Automation", False, "")
            End If
            Return False
        End If
        If prompt Then
            If Not YesNo("Are you sure you want to email this " & what & " to the " & Who & "?", "Send email?") Then
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Shows the confirmation dialog modally and hands its results back through the ByRef
    ''' parameters. ShowDialog blocks, so the values are read only after the dialog has closed.
    ''' </summary>
    Public Sub ConfirmEmailAddresses(WhatIsIt As String, id As Integer, CORS As String, ByRef ToEmails As String, ByRef CCEmails As String, ByRef Note As String)
        Dim F As New ConfirmEmailsForm
        F.CORS = CORS
        F.CORSLabel.Text = CORS
        F.TheID = id
        F.WhatIsIt = WhatIsIt
        F.ConfirmLabel.Text = "Please confirm the email addresses you wish to receive this " & WhatIsIt & ":"
        F.PrepMe()
        ' Clearing the shared values first stops addresses from an earlier confirmation reaching
        ' this caller; if the dialog stores nothing, the caller receives three empty strings.
        SetConfirmedEmailAddresses("", "", "")
        F.ShowDialog()
        GetConfirmedEmailAddresses(ToEmails, CCEmails, Note)
        F?.Dispose()
    End Sub
    ''' <summary>
    ''' Stores the results in module fields that GetConfirmedEmailAddresses copies out after the
    ''' dialog closes.
    ''' </summary>
    Public Sub SetConfirmedEmailAddresses(ToEmails As String, CCEmails As String, Note As String)
        _ConfirmedToEmails = ToEmails
        _ConfirmedCCEmails = CCEmails
        _AdditionalNote = Note
    End Sub
    Private Sub GetConfirmedEmailAddresses(ByRef ToEmails As String, ByRef CCEmails As String, ByRef Note As String)
        ToEmails = _ConfirmedToEmails
        CCEmails = _ConfirmedCCEmails
        Note = _AdditionalNote
    End Sub
    ''' <summary>
    ''' True only when what is one of the four known kinds, its Custom INI flag is 1, and its
    ''' template file exists and has content. The file choice repeats GetEmailTemplate's, so both
    ''' must be changed together.
    ''' </summary>
    Public Function HaveEmailTemplate(what As String) As Boolean
        Dim FN As String = ""
        Dim ET As String = ""
        If what = "Invoice" And GetInteger(GetIniVal("Custom", "InvoiceEmail")) = 1 Then
            FN = AppDotPath() & "ee\invoice_email.html"
        End If
        If what = "Statement" And GetInteger(GetIniVal("Custom", "StatementEmail")) = 1 Then
            FN = AppDotPath() & "ee\statement_email.html"
        End If
        If what = "Estimate" And GetInteger(GetIniVal("Custom", "EstimateEmail")) = 1 Then
            FN = AppDotPath() & "ee\estimate_email.html"
        End If
        If what = "Summary" And GetInteger(GetIniVal("Custom", "SummaryEmail")) = 1 Then
            FN = AppDotPath() & "ee\summary_email.html"
        End If
        If FN = "" Then
            Return False
        End If
        If MyFileExists(FN) Then
            ET = MyReadFile(FN)
        End If
        If ET = "" Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns an empty string under the same conditions for which HaveEmailTemplate returns False.
    ''' Otherwise it returns the template with its HTML comment placeholders replaced by site, date
    ''' and, when available, client values.
    ''' </summary>
    Public Function GetEmailTemplate(what As String, ClientID As Integer) As String
        Dim FN As String = ""
        Dim ET As String = ""
        Dim Res As String = ""
        If what = "Invoice" And GetInteger(GetIniVal("Custom", "InvoiceEmail")) = 1 Then
            FN = AppDotPath() & "ee\invoice_email.html"
        End If
        If what = "Statement" And GetInteger(GetIniVal("Custom", "StatementEmail")) = 1 Then
            FN = AppDotPath() & "ee\statement_email.html"
        End If
        If what = "Estimate" And GetInteger(GetIniVal("Custom", "EstimateEmail")) = 1 Then
            FN = AppDotPath() & "ee\estimate_email.html"
        End If
        If what = "Summary" And GetInteger(GetIniVal("Custom", "SummaryEmail")) = 1 Then
            FN = AppDotPath() & "ee\summary_email.html"
        End If
        If FN = "" Then
            Return ""
        End If
        If MyFileExists(FN) Then
            ET = MyReadFile(FN)
        End If
        If ET = "" Then
            Return ""
        End If
        Res = ET
        Res = Res.Replace("<!--SiteName-->", Sitename)
        Res = Res.Replace("<!--SiteAddress-->", SiteAddress)
        Res = Res.Replace("<!--SiteSuburb-->", SiteSuburb)
        Res = Res.Replace("<!--SiteState-->", SiteState)
        Res = Res.Replace("<!--SitePostCode-->", SitePostCode)
        Res = Res.Replace("<!--SitePhone-->", SitePhone)
        ' The date is written as the day without a leading zero, the abbreviated month name and a
        ' four-digit year, using the current culture.
        Res = Res.Replace("<!--Date-->", Date.Now.ToString("d MMM yyyy"))
        ' Client placeholders are replaced only for a ValidID client whose query succeeds;
        ' otherwise they stay in the returned text.
        If ValidID(ClientID) Then
            Dim cTB As DataTable = Nothing
            If MySQLQuickQuery("Select * from Clients WHERE ClientID = " & ClientID, cTB, False) Then
                Dim cRow As DataRow
                cRow = cTB.Rows(0)
                Dim s As String
                s = cRow.Item("ClientCompany").ToString
                ' ClientName puts the first name in front of the company field when there is one,
                ' so FirstName "A" and ClientCompany "B" give "A B", and no first name gives just
                ' "B".
                If cRow.Item("FirstName").ToString <> "" Then
                    s = cRow.Item("FirstName").ToString & " " & s
                End If
                Res = Res.Replace("<!--ClientName-->", s)

                s = cRow.Item("FirstName").ToString
                ' Without a first name, ClientFirstName falls back to Gender and company, so
                ' Gender "Mr" and company "B" give "Mr B".
                If cRow.Item("FirstName").ToString = "" Then
                    s = cRow.Item("ClientCompany").ToString
                    If cRow.Item("Gender").ToString <> "" Then
                        s = cRow.Item("Gender").ToString & " " & s
                    End If
                End If
                Res = Res.Replace("<!--ClientFirstName-->", s)

                s = cRow.Item("ClientCompany").ToString
                If cRow.Item("Gender").ToString <> "" Then
                    s = cRow.Item("Gender").ToString & " " & s
                End If
                Res = Res.Replace("<!--ClientContact-->", s)
                s = cRow.Item("LetterSalutation").ToString
                ' An empty LetterSalutation becomes "Valued Client", so the salutation placeholder
                ' never stays empty.
                If s = "" Then
                    s = "Valued Client"
                End If
                Res = Res.Replace("<!--ClientSalutation-->", s)

                Res = Res.Replace("<!--ClientAddress-->", cRow.Item("Address").ToString)
                Res = Res.Replace("<!--ClientSuburb-->", cRow.Item("Suburb").ToString)
                Res = Res.Replace("<!--ClientState-->", cRow.Item("State").ToString)
                Res = Res.Replace("<!--ClientPostCode-->", cRow.Item("PostCode").ToString)
            End If
            CleanupDT(cTB)
        End If
        Return Res
    End Function
    ''' <summary>
    ''' Reloads a data form's bound controls from the database. The form's Tag holds its PickMode as
    ''' an integer, and GetModeInfo turns that into the table and key field. The key value is read
    ''' from the control named after the key field and tagged "AutoField".
    ''' </summary>
    Public Sub RefreshForm(F As Form)
        Dim thisTB As DataTable = Nothing
        Dim thisControl As Control
        Dim ThisTable, ThisKeyField, ThisSortString, TheseFields As String
        ThisTable = ""
        ThisKeyField = ""
        ThisSortString = ""
        TheseFields = ""
        Dim theKeyFieldValue As Integer = 0
        Dim m As PickMode = CType(GetInteger(F.Tag), PickMode)
        ' A Tag that is not a number, or is 0, marks a form that is not data-bound, and the method
        ' leaves without doing anything.
        If m = 0 Then Exit Sub
        GetModeInfo(m, ThisTable, ThisKeyField, ThisSortString, TheseFields, "RefreshForm: " & F.Name)
        Dim c As List(Of Control) = GetAllFormControls(F)
        For Each thisControl In c
            If thisControl.Name = ThisKeyField Then
                If GetControlTagString(thisControl) = "AutoField" Then
                    theKeyFieldValue = GetInteger(thisControl.Text)
                End If
            End If
        Next
        ' Without a valid key, for example on a form not yet saved, nothing is reloaded and
        ' DoSpecials is not run.
        If Not ValidID(theKeyFieldValue) Then Exit Sub
        Dim ThisSQL As String = "Select * from " & ThisTable & " WHERE " & ThisKeyField & " = " & theKeyFieldValue
        If MySQLQuickQuery(ThisSQL, thisTB, False) Then
            For Each thisControl In c
                ' Only controls with a non-empty tag are populated; untagged controls keep their
                ' current contents.
                If GetControlTagString(thisControl) <> "" Then
                    PopulateControl(thisControl, thisTB, False)
                End If
            Next
            CleanupDT(thisTB)
        End If
        ' DoSpecials runs whenever the key was valid, even if the query failed.
        DoSpecials(F)
    End Sub
    ''' <summary>
    ''' Any id that ValidID rejects opens a new driver record with id 0, pre-filled with the client
    ''' id.
    ''' </summary>
    Public Sub DoDriverDetails(id As Integer, Optional clientid As Integer = 0)
        If ValidID(id) Then
            DoForm(PickMode.PM_Drivers, id, Nothing, 0)
        Else
            DoForm(PickMode.PM_Drivers, 0, New Object() {"ClientID", clientid}, 0)
        End If
    End Sub
    ''' <summary>
    ''' Puts the form's top-left corner at the control's top-left corner on screen. A form without
    ''' an MDI parent takes screen coordinates directly. An MDI child's Location is relative to the
    ''' parent's MdiClient area, so the point is converted into that control's coordinates first. If
    ''' no MdiClient is found, the location is left unchanged.
    ''' </summary>
    Public Sub SetFormPosFromControl(ThisForm As Form, C As Control)
        Dim ScreenPoint As Point = C.PointToScreen(Point.Empty)
        If ThisForm.MdiParent Is Nothing Then
            ThisForm.Location = ScreenPoint
            Exit Sub
        End If
        Dim MdiChild As Control
        For Each MdiChild In ThisForm.MdiParent.Controls
            If TypeOf MdiChild Is MdiClient Then
                Dim MdiPoint As Point = MdiChild.PointToClient(ScreenPoint)
                ThisForm.Location = MdiPoint
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens an EMSDetailsForm beside the control that started it, with DependencyID set to the
    ''' caller's FormID. It is shown directly rather than through MyShowForm, so it is not refreshed
    ''' afterwards. An invalid link id shows a message and opens nothing.
    ''' </summary>
    Public Sub DoEMS(Orig As MyBaseFormClass, C As Control, EMT As String, LT As String, LID As Integer, DV As String)
        If Not ValidID(LID) Then
            MyMsgBox("Invalid Link ID for EMS.", "Automation", False, "")
            Exit Sub
        End If
        Dim DependID As Integer = Orig.FormID
        Dim F As New EMSDetailsForm With {
            .MdiParent = GetMainFormRef(),
            .DependencyID = DependID
        }
        F.SetEMS(EMT, LT, LID, DV)
        SetFormPosFromControl(F, C)
        F.Show()
    End Sub
    ''' <summary>
    ''' Prompts until the entry is acceptable. A MinValue or MaxValue of -1 turns that bound off,
    ''' and AllowMin decides whether the minimum itself is accepted. Non-numeric input returns -1
    ''' when AllowCancel is set and prompts again otherwise.
    ''' </summary>
    Public Function GetQuantity(DefaultValue As Double, AllowCancel As Boolean, MinValue As Double, AllowMin As Boolean, MaxValue As Double, Title As String) As Double
        Dim resText As String
        Dim resValue As Double
        While True
            resText = MyGetInput(Title, False, DefaultValue.ToString)
            If Not IsNumeric(resText) Then
                If AllowCancel Then
                    Return -1
                Else
                    Continue While
                End If
            End If
            resValue = GetDouble(resText)
            ' With MinValue 0, AllowMin False and MaxValue 10, an entry of 0 or 11 prompts again
            ' and an entry of 5 is returned; with MinValue -1, any number up to the maximum is
            ' accepted.
            If (MinValue <> -1 And resValue < MinValue) Then Continue While
            If (MinValue <> -1 And resValue = MinValue And Not AllowMin) Then Continue While
            If (MaxValue <> -1 And resValue > MaxValue) Then Continue While
            Exit While
        End While
        Return resValue
    End Function
End Module
