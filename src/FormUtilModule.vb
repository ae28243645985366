' Provides helpers that act on open WinForms forms: finding controls by name and reading or
' writing text box and check box values, giving each form an integer FormID from a rising counter,
' and routing string messages between open base forms and picklist forms. FinishForm closes a form
' and then announces an update for the record ID read from its ID control. UpdateForm saves a
' form's controls into a record of the table chosen by the numeric mode in the form's Tag. It adds
' a record or edits one depending on whether the ID control holds a valid ID. DoSpecials fills
' tagged controls from rows of related tables whose IDs sit in controls named ending in "ID".
' Every broadcast loops over a ToList snapshot of Application.OpenForms, so forms that close while
' handling a message do not disturb the loop.
<System.Runtime.Versioning.SupportedOSPlatform("windows")>
Partial Module FormUtilModule
    ''' <summary>
    ''' One entry per related table found by DoSpecials: the table name taken from a control name,
    ''' the ID read from that control, and a DataTable cached so later controls for the same table
    ''' reuse the first query's result.
    ''' </summary>
    Private Class OtherTableType
        Public Tablename As String
        Public IDValue As Integer
        Public Wanted As Boolean
        Public DT As DataTable
    End Class
    '******************************************************************************************************
    ' FormUtilModule - The routines in this module are methods that action on the current form.
    '******************************************************************************************************

    Private CurrentFormID As Integer = 1000

    Private _ConfirmedToEmails As String
    Private _ConfirmedCCEmails As String
    Private _AdditionalNote As String
    ''' <summary>
    ''' The counter starts at 1000 and is incremented before it is returned, so the first call gives
    ''' 1001 and the next gives 1002. Issued IDs never reach 0 or -1, which FormMessage and
    ''' SpecificFormMessage treat as special.
    ''' </summary>
    Public Function GetNewFormID() As Integer
        CurrentFormID += 1
        Return CurrentFormID
    End Function

    Public Function GetFormControlRef(F As Form, CName As String) As Control
        Dim Found() As Control
        ' Passing True searches nested containers as well. When several controls share the name,
        ' the first match wins; when none match, the result is Nothing.
        Found = (DirectCast(F, Control)).Controls.Find(CName, True)

        If Found.Length > 0 Then
            Return Found(0)
        Else
            Return Nothing
        End If
    End Function

    Public Sub SetTextBoxValueByName(F As Form, CName As String, CValue As String)
        Dim c As Control = GetFormControlRef(F, CName)
        ' A missing control or one of another type is silently ignored. TypeOf on Nothing is
        ' False, so no exception is raised.
        If TypeOf c Is TextBox Then c.Text = CValue
    End Sub

    Public Function GetTextBoxValueByName(F As Form, CName As String) As String
        Dim c As Control = GetFormControlRef(F, CName)
        If TypeOf c Is TextBox Then Return c.Text
        ' Returns "" both when the control is missing and when it is empty, so callers cannot tell
        ' these cases apart.
        Return ""
    End Function

    Public Sub SetCheckBoxValueByName(F As Form, CName As String, CBValue As Boolean)
        Dim c As Control = GetFormControlRef(F, CName)
        If TypeOf c Is CheckBox Then DirectCast(c, CheckBox).Checked = CBValue
    End Sub

    Public Function GetCheckBoxValueByName(F As Form, CName As String) As Boolean
        Dim c As Control = GetFormControlRef(F, CName)
        If TypeOf c Is CheckBox Then Return DirectCast(c, CheckBox).Checked
        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing when the dependency is not a valid ID or when no open form carries that
    ''' FormID, for example after the parent form has closed.
    ''' </summary>
    Public Function GetDependentFormRef(F As MyBaseFormClass) As MyBaseFormClass
        Dim DepID As Integer = F.DependencyID
        If Not ValidID(DepID) Then Return Nothing

        For Each VBF As MyBaseFormClass In Application.OpenForms.OfType(Of MyBaseFormClass)().ToList
            If VBF.FormID = DepID Then Return VBF
        Next
        Return Nothing
    End Function

    Public Function GetFormNameFromID(ID As Integer) As String
        ' IDs of zero or below short-circuit without scanning the forms. Otherwise the first open
        ' form with a matching FormID supplies its Name.
        If ID <= 0 Then Return ""

        For Each VBF As MyBaseFormClass In Application.OpenForms.OfType(Of MyBaseFormClass)().ToList
            If VBF.FormID = ID Then Return VBF.Name
        Next
        Return ""
    End Function

    Public Function GetFormRefFromID(ID As Integer) As MyBaseFormClass
        If ID <= 0 Then Return Nothing

        For Each VBF As MyBaseFormClass In Application.OpenForms.OfType(Of MyBaseFormClass)().ToList
            If VBF.FormID = ID Then Return VBF
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' With a blank Msg, the record ID is read from the form's ID control and announced as
    ''' "&lt;Title&gt; Update". With a non-blank Msg, that text and the supplied id are broadcast
    ''' instead. FormID and DependencyID are captured before Close so they are still available for
    ''' the messages.
    ''' </summary>
    Public Sub FinishForm(F As MyBaseFormClass, Optional Msg As String = "", Optional id As Integer = 0) 'If msg not blank, pass info to other forms with that as param
        Dim mode As PickMode
        Dim T As String = ""
        Dim Fld As String = ""
        Dim sTitle As String = ""
        Dim display As String = ""
        Dim IDValue As Integer = 0
        Dim oldID As Integer = F.FormID
        Dim depID As Integer = F.DependencyID
        If Msg = "" Then
            Try
                ' Any exception while converting the Tag falls back to PM_Nothing.
                mode = GetInteger(F.Tag)
            Catch ex As Exception
                mode = PickMode.PM_Nothing
            End Try

            ' A zero mode leaves IDValue at 0, so no update message is sent after closing.
            If mode = 0 Then
                IDValue = 0
            Else
                ' Comment modes are mapped onto their parent entity. A client comments form
                ' therefore refreshes client picklists and looks up the client ID field.
                If mode = PickMode.PM_ClientComments Then mode = PickMode.PM_Clients
                If mode = PickMode.PM_VehicleComments Then mode = PickMode.PM_Vehicles
                If mode = PickMode.PM_BookingComments Then mode = PickMode.PM_Jobs
                If mode = PickMode.PM_LoanComments Then mode = PickMode.PM_LoanCar
                If mode = PickMode.PM_PartComments Then mode = PickMode.PM_Parts
                If mode = PickMode.PM_OtherComments Then mode = PickMode.PM_Others
                If mode = PickMode.PM_ServiceComments Then mode = PickMode.PM_Services
                If mode = PickMode.PM_SupplierComments Then mode = PickMode.PM_Suppliers
                If mode = PickMode.PM_EmployeeComments Then mode = PickMode.PM_Employees

                GetModeInfo(mode, T, Fld, sTitle, display, "FinishForm: " & F.Name)
                Dim FormControls As List(Of Control) = GetAllFormControls(F)
                ' If several controls carry the ID field name, the last one wins. If none do,
                ' IDValue stays 0 and nothing is announced.
                For Each c As Control In FormControls
                    If c.Name = Fld Then
                        IDValue = GetInteger(c.Text)
                    End If
                Next
            End If
        End If
        F.Close()
        If Msg = "" Then
            If ValidID(IDValue) Then
                ' Example: sTitle "Client" and ID 42 send "Client Update" with id 42 to every
                ' other open form. A depID of -1 also raises SBSEvent.
                FormMessage(oldID, sTitle & " Update", IDValue, depID)
                MPLMessage(mode, IDValue, "Update")
            End If
        Else
            FormMessage(oldID, Msg, id, depID) 'Picklists subscribe to this event
        End If
    End Sub

    Public Sub DoPrepMe(F As MyBaseFormClass)
        Try
            ' Wraps PrepMe so a failure is reported through DisplayException instead of
            ' propagating to the caller.
            F.PrepMe()
        Catch ex As Exception
            DisplayException(ex, "prepping form " & F.Name, "", "DoPrepMe")
        End Try
    End Sub

    Public Sub ThisFormMessage(F As MyBaseFormClass, what As String, id As Object)
        Try
            ' Exceptions from one form's handler are swallowed, so a failing form cannot stop a
            ' broadcast loop from reaching the rest.
            F.MyEvent(what, id)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Senders that are no form: as OrigID, 0 tells every open form.
    ''' </summary>
    Public Enum MyFormMessages
        Update = 0
    End Enum

    Public Enum MessageCode
        M_GuiHasChanged = 0
        ''' <summary>
        ''' Shares the numeric value of PickMode.PM_Jobs.
        ''' </summary>
        M_JobChanged = PickMode.PM_Jobs ' the Changes mode of a job, for RecordChange
    End Enum

    ''' <summary>
    ''' Sends to every open base form except the one whose FormID equals OrigID, so OrigID 0 reaches
    ''' all forms with GetNewFormID IDs. A DepID of -1 additionally raises SBSEvent.
    ''' </summary>
    Public Sub FormMessage(OrigID As Integer, what As String, id As Object, Optional DepID As Integer = 0)
        For Each VBFrm As MyBaseFormClass In Application.OpenForms.OfType(Of MyBaseFormClass).ToList
            If VBFrm.FormID <> OrigID Then
                ThisFormMessage(VBFrm, what, id)
            End If
        Next
        If DepID = -1 Then SBSEvent(what, id)
    End Sub

    Public Sub SpecificFormMessage(FormID As Integer, what As String, id As Object)

        ' FormID -1 routes the message to SBSEvent rather than to a form.
        If FormID = -1 Then
            SBSEvent(what, id)
        Else
            For Each VBFrm As MyBaseFormClass In Application.OpenForms.OfType(Of MyBaseFormClass).ToList
                If VBFrm.FormID = FormID Then
                    ThisFormMessage(VBFrm, what, id)

                    ' Stops at the first form with the ID. If no form has it, the message is
                    ' dropped.
                    Return
                End If
            Next
        End If
    End Sub

    Public Sub LastMessage(F As Form, ForFormID As Integer, what As String, id As Object)
        ' Because the form closes first, the target's handler runs with the sender already closed.
        F.Close() 'Close this form, then pass the message.
        SpecificFormMessage(ForFormID, what, id)
    End Sub

    Public Function FindMPL(mode As PickMode, Optional DependencyID As Integer = 0) As Boolean
        For Each MPL As PicklistForm In Application.OpenForms.OfType(Of PicklistForm)().ToList
            ' A DependencyID of 0 matches every picklist of the mode. Otherwise the picklist's
            ' DependencyID must also match, e.g. mode Clients with dependency 1005 matches only
            ' picklists opened for form 1005.
            If MPL.Mode = mode AndAlso (DependencyID = 0 Or MPL.DependencyID = DependencyID) Then Return True
        Next
        Return False
    End Function

    Public Sub CloseMPL(mode As PickMode, Optional DependencyID As Integer = 0)
        For Each MPL As PicklistForm In Application.OpenForms.OfType(Of PicklistForm)().ToList
            If MPL.Mode = mode AndAlso (DependencyID = 0 Or MPL.DependencyID = DependencyID) Then MPL.Close()
        Next
    End Sub

    ''' <summary>
    ''' Same as CloseMPL with DependencyID 0: closes every picklist of the mode whatever its
    ''' dependency.
    ''' </summary>
    Public Sub CloseAllMPL(mode As PickMode)
        For Each MPL As PicklistForm In Application.OpenForms.OfType(Of PicklistForm)().ToList
            If MPL.Mode = mode Then MPL.Close()
        Next
    End Sub

    Public Sub MPLMessage(mode As PickMode, id As Object, Optional what As String = "Update")
        For Each MPL As PicklistForm In Application.OpenForms.OfType(Of PicklistForm)().ToList
            If MPL.Mode = mode Then
                ThisFormMessage(MPL, what, id)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every exit path turns WaitOff back on after the WaitOn below. Each failure shows a message
    ''' or returns False without one, so callers only need to check the result.
    ''' </summary>
    Public Function UpdateForm(F As MyBaseFormClass, Optional AllowSystemUpdate As Boolean = False, Optional DontRecordChange As Boolean = False) As Boolean 'Tries to find a record to update. If not found, adds a new record
        Dim r As MyRSClass = Nothing
        Dim mode As PickMode
        Dim tablename As String = ""
        Dim idFld As String = ""
        Dim sTitle As String = ""
        Dim display As String = ""
        Dim SQL As String
        Dim ID As Integer
        Dim RecID As Integer
        Dim ctrlForID As Control = Nothing

        WaitOn()

        'figure out which tables apply and what fields are involved. Initially assume mode is the same as form entity
        If Not IsNumeric(F.Tag) OrElse GetInteger(F.Tag) = 0 Then  'no tag present
            WaitOff()
            MyMsgBox("Cannot find Mode in form '" & F.Name & "'. (Tag = " & Convert.ToString(F.Tag) & ")", "Automation", False, "")

            Return False
        End If

        mode = GetInteger(F.Tag)
        If mode = PickMode.PM_ClientComments Then mode = PickMode.PM_Clients
        If mode = PickMode.PM_VehicleComments Then mode = PickMode.PM_Vehicles
        If mode = PickMode.PM_BookingComments Then mode = PickMode.PM_Jobs
        If mode = PickMode.PM_LoanComments Then mode = PickMode.PM_LoanCar
        If mode = PickMode.PM_PartComments Then mode = PickMode.PM_Parts
        If mode = PickMode.PM_OtherComments Then mode = PickMode.PM_Others
        If mode = PickMode.PM_ServiceComments Then mode = PickMode.PM_Services
        If mode = PickMode.PM_SupplierComments Then mode = PickMode.PM_Suppliers
        If mode = PickMode.PM_EmployeeComments Then mode = PickMode.PM_Employees

        GetModeInfo(mode, tablename, idFld, sTitle, display, "UpdateForm: " & F.Name)
        Dim FormControls As List(Of Control) = GetAllFormControls(F)

        'check for System record
        If Not AllowSystemUpdate Then 'If we are not allowed to amend system records then check this is ok
            For Each C As Control In FormControls
                ' A checked "System" check box blocks the save unless AllowSystemUpdate is set.
                If C.Name = "System" And TypeOf C Is CheckBox Then
                    If CType(C, CheckBox).Checked Then
                        WaitOff()
                        MyMsgBox("This record is a system record. It cannot be changed.", "Automation", False, "")
                        Return False
                    End If
                End If
            Next
        End If

        'now check entries are all valid and find ID for later
        For Each C As Control In FormControls
            ' Every control is validated before any record is opened, so bad input aborts with no
            ' database change. The ID control must be named after the mode's ID field and tagged
            ' AutoField.
            If Not ValidityCheck(C) Then
                WaitOff()
                Return False
            End If

            If C.Name = idFld AndAlso GetControlTagString(C) = "AutoField" Then
                ID = GetInteger(C.Text)
                ctrlForID = C
            End If
        Next
        If ctrlForID Is Nothing Then
            WaitOff()
            MyMsgBox("Unable to find Record ID field in form.", "Automation", False, "")
            Return False
        End If

        'now update or add
        If Not ValidID(ID) Then 'no record to update, so add
            r = New MyRSClass
            If r.DoQuery(tablename, tablename, idFld, False, True, False) Then
                r.AddNew()
                RecID = 1
            Else
                WaitOff()
                MyMsgBox("Unable to add new record.", "Automation", False, "")
                Return False
            End If
        Else 'get existing record
            r = New MyRSClass
            SQL = "Select * from " & tablename & " WHERE " & idFld & " = " & CStr(ID)
            If r.DoQuery(SQL, tablename, idFld, False, True, False) Then
                r.Edit()
                RecID = 0
            Else
                WaitOff()
                MyMsgBox("Unable to edit record.", "Automation", False, "")
                Return False
            End If
        End If

        'ready to store data...goes in direct from the form
        For Each C As Control In FormControls
            ' Each control is handed over, and UpdateFromControl decides which ones map onto
            ' record fields.
            UpdateFromControl(C, r)
        Next

        'now check for additional fields and update them
        Select Case mode
            Case PickMode.PM_Appointments
                With DirectCast(F, AppointmentForm)
                    r("StartDT") = .StartDT
                    r("EndDT") = .EndDT
                    r("RemindDT") = .RemindDT
                End With
            Case PickMode.PM_Notes
                With DirectCast(F, NoteForm)
                    r("StartDT") = .StartDT
                End With
            Case PickMode.PM_Tasks
                With DirectCast(F, TaskForm)
                    r("StartDT") = .StartDT
                    r("EndDT") = .EndDT
                    r("RemindDT") = .RemindDT
                End With
        End Select

        If Not r.Update(False, "n/a") Then
            CleanupMyRS(r)
            WaitOff()
            Return False
        End If

        ' After an add, the new ID is written back into the ID control, so a second save edits the
        ' same record instead of adding another.
        If Not ValidID(ID) Then ctrlForID.Text = r.ID.ToString 'If this was an add then update correct record

        If Not DontRecordChange Then RecordChange(mode, r.ID, RecID, "n/a")

        CleanupMyRS(r)
        WaitOff()
        Return True
    End Function

    Public Sub DoSpecials(F As Form) 'Do the autofill options
        Dim OtherTables As New List(Of OtherTableType)
        Dim FormControls As List(Of Control) = GetAllFormControls(F)

        For Each C As Control In FormControls 'First find all <ID> fields
            ' A control named, for example, "ClientID" yields table "Client" with the ID parsed
            ' from its text.
            If C.Name Like "*ID" And (TypeOf C Is TextBox Or TypeOf C Is RichTextBox) Then
                OtherTables.Add(New OtherTableType With {.Tablename = Left(C.Name, Len(C.Name) - 2), .IDValue = GetInteger(C.Text), .Wanted = False, .DT = Nothing})
            End If
        Next

        For Each C As Control In FormControls 'Now populate each *_ control
            Dim assString As String = GetControlTagString(C)
            If assString <> "" Then
                ' GetSpecialPart takes the related table name from the control's tag string.
                ' Controls without one are skipped.
                Dim assTable As String = GetSpecialPart(assString)
                If assTable <> "" Then
                    For i As Integer = 0 To OtherTables.Count - 1
                        If OtherTables(i).Tablename = assTable Then
                            Dim OldTable As String = OtherTables(i).Tablename
                            ' Table names are formed by appending "s", so "Category" is spelled
                            ' "Categorie" to give "Categories". Example: Client with ID 7 gives
                            ' "Select * from Clients where ClientID = 7".
                            If OldTable = "Category" Then OldTable = "Categorie"
                            OtherTables(i).Wanted = True
                            If OtherTables(i).DT Is Nothing Then

                                ' With no valid ID the control is blanked and no query runs. DT
                                ' stays Nothing, so later controls tied to the same table are
                                ' blanked too.
                                If Not ValidID(OtherTables(i).IDValue) Then
                                    BlankControl(C)
                                    Exit For
                                End If

                                Dim SQL As String = "Select * from " & OldTable & "s where " & assTable & "ID = " & CStr(OtherTables(i).IDValue)
                                OtherTables(i).DT = MySQLGetDataTable(SQL, False)
                            End If

                            PopulateControl(C, OtherTables(i).DT, True)
                            Exit For
                        End If
                    Next
                End If
            End If
        Next

        OtherTables.Clear()
    End Sub

    Public Sub BlankControl(c As Control)
        ' The empty value is chosen by the field type in the control's tag. Text, date, money and
        ' Z-number fields get "", numeric and auto fields get 0, and check fields get False.
        ' Untagged controls and unknown types are left untouched.
        Dim ctlType As String = GetControlTagString(c)
        If ctlType = "" Then Return

        Dim fldType As String = GetFieldType(ctlType)
        Dim v As Object
        Select Case fldType
            Case "TextField", "TimeField", "DateField", "MoneyField", "ZNumberField", "ZSingleField", "DateTimeField"
                v = ""
            Case "NumberField", "SingleField", "AutoField"
                v = 0
            Case "CheckField"
                v = False
            Case Else
                Return
        End Select

        ' Labels count as text targets, so a NumberField label shows "0".
        If TypeOf c Is TextBox Or TypeOf c Is RichTextBox Or TypeOf c Is Label Then
            c.Text = v.ToString
        End If
        If TypeOf c Is CheckBox Then
            DirectCast(c, CheckBox).Checked = GetBoolean(v)
        End If
    End Sub

End Module
