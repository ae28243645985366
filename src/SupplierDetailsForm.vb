' Edits one supplier record: it loads the record, checks it, saves it, keeps its address and
' billing address in step, and lists the tasks linked to it. PrepMe builds the parent combo and
' sets lock states while FormReady is False, so handlers that test that flag do nothing during
' setup; it then shows the selected tab. Every save path runs RecordOK, then UpdateForm, then
' SupplierAddressUpdate, which pushes this supplier's address to child suppliers. The UseParent
' and UseAddress check boxes decide which address fields are editable and which are copied. Static
' flags in the button handlers stop a handler from running again while it is still busy.
Imports Automation.Glob

Public Class SupplierDetailsForm
    Inherits MyBaseFormClass

    Private Sub SupplierDetailsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click

        ' Exit (unload) this form
        Close()

    End Sub

    ''' <summary>
    ''' Picks the tab's content by the selected tab's name; only the Tasks tab has a loader here.
    ''' The FormReady test stops PrepMe's own control changes from running queries before setup is
    ''' done.
    ''' </summary>
    Public Sub ShowData()
        If Not FormReady Then Exit Sub
        Select Case SupplierTab.SelectedTab.Name
            Case TasksTab.Name : ShowTasks()
        End Select
    End Sub

    Public Sub ShowTasks()
        Dim DT As DataTable = Nothing
        ' An ID that is not valid means the supplier has not been saved yet, so no tasks can be
        ' linked to it and the grid is simply emptied.
        Dim Who As Integer = GetInteger(SupplierID.Text)
        If ValidID(Who) Then
            ' Tasks belong to this supplier through LinkID with TaskType 6, the same type DoTask
            ' and DoNote use below, and are listed newest first. The empty third column only holds
            ' a place for the readable type name that the loop fills in later.
            MySQLQuickQuery("Select TaskID,StartDT,'',ItemType,Username,TaskTitle FROM (Tasks LEFT JOIN Users ON Tasks.DoneID = Users.UserID) " & _
                            "WHERE LinkID = " & Who & " AND TaskType = 6 ORDER BY StartDT DESC", DT, False)
            ' Headings match the six selected columns by position, so changing the SELECT list
            ' means changing this list too.
            SetupGridFromArray(TaskGrid, {"_TaskID", "Date/Time", "Type", "_Type", "Done by", "Item"})
            PopulateGrid(TaskGrid, DT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
            CleanupDT(DT)
            ' Turns each row's numeric ItemType in column 3 into text in column 2. For example, a
            ' row whose column 3 holds 2 shows GetTaskItemType(2) in column 2. The double-click
            ' handler later reads that text back.
            For I As Integer = 0 To TaskGrid.Rows.Count - 1
                TaskGrid.Cells(I, 2).Value = GetTaskItemType(GetInteger(TaskGrid.Cells(I, 3).Value))
            Next
        Else
            NothingInGrid(TaskGrid)
        End If

    End Sub

    ''' <summary>
    ''' Checks fields in a fixed order and stops at the first failure, so the user sees one message
    ''' and focus moves to the field at fault. The supplier number is required only while CheckCap
    ''' has made it visible. The category is required only for one Organisation value, and an empty
    ''' email passes.
    ''' </summary>
    Private Function RecordOK() As Boolean

        ' Are we ok to save the data?
        If Supplier.Text = "" Then
            MyMsgBox("You must enter a name for this supplier.", "Automation", False, "")
            MyControlFocus(Supplier)
            Return False
        ElseIf Code.Text = "" Then
            MyMsgBox("You must enter a supplier code.", "Automation", False, "")
            MyControlFocus(Code)
            Return False
        ElseIf CapNo.Visible And CapNo.Text = "" Then
            MyMsgBox("A Supplier Number must be entered for capricorn subaccounts.", "Automation", False, "")
            MyControlFocus(CapNo)
            Return False
        ElseIf Organisation = "Zalveno" AndAlso Not ValidID(CategoryID.Text) Then
            MyMsgBox("You must choose a category for this Supplier.", "Automation", False, "")
            MyControlFocus(FullCategory)
            Return False
        ElseIf Email.Text <> "" AndAlso Not ValidEmail(Email.Text) Then
            MyMsgBox("Invalid email address.", "Automation", False, "")
            MyControlFocus(Email)
            Return False
        End If

        ' Do we have comments?
        If Trim(Comments.Text) <> "" Then
            HaveComments.Text = "1" ' Yes
        Else
            HaveComments.Text = "0" ' No
        End If

        Return True

    End Function

    Private Sub SetPhoneBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPhoneBut.Click
        ' The Static flag keeps its value between calls, so a second click that arrives while
        ' SetPhoneButClick is still running, for example while a message box is open, is ignored.
        Static EventLock1 As Boolean

        If Not EventLock1 Then
            EventLock1 = True
            SetPhoneButClick()
            EventLock1 = False
        End If

    End Sub

    Private Sub SetPhoneButClick()

        ' DoEMS needs a real SupplierID, so a new supplier has to pass validation and be saved
        ' first; the code relies on UpdateForm assigning that ID.
        If Not ValidID(SupplierID.Text) Then
            ' This form must be saved first
            If Not RecordOK() Then Exit Sub
            If Not UpdateForm(Me, False, False) Then Exit Sub
        End If
        DoEMS(Me, SetPhoneBut, "P", "S", GetInteger(SupplierID.Text), Phone.Text)

    End Sub

    Public Overrides Sub PrepMe()

        Dim ParentID As Integer
        Dim IsGroup As Boolean

        ' Loading and positioning SubCombo fires SelectedIndexChanged; with FormReady False,
        ' DoSubComboClick leaves SubOfID and the parent settings alone.
        FormReady = False

        LoadSubs(SubCombo, "Suppliers", "SupplierID", "FullSupplier", CInt(SupplierID.Text), True, "", True, False, "", "", "")

        ' Do we have a parent ?
        ParentID = GetInteger(SubOfID.Text)
        ' Selects the entry whose number matches the saved parent, so the combo shows the current
        ' parent.
        FindComboNumberValue(SubCombo, ParentID)

        ' Check parent settings
        CheckParent()

        ' Check address/billing address merge
        UseAddressCheck()

        ' Is this a group?
        If ValidID(SupplierID.Text) Then
            ' If any supplier names this one as its parent, this one is a group, and its own
            ' parent choice is frozen.
            IsGroup = MySQLCheckQuery("Select * from Suppliers WHERE SubOfID = " & GetInteger(SupplierID.Text), False)
            If IsGroup Then SubCombo.Enabled = False
        Else
            ' What are the defaults? 
            Terms.Text = "30 days EOM"
        End If

        ' Is this supplier a capricorn account?
        CheckCap()

        ' Lock the fields
        MyLock(Supplier, IsSystem.Checked)
        MyLock(Code, IsSystem.Checked)
        MyLock(FullCategory, IsSystem.Checked)
        MyLock(ChooseCatBut, IsSystem.Checked)

        ShowHaveComments(Me)

        FormReady = True

        ' Runs only after FormReady is True, because ShowData does nothing before then.
        ShowData()

    End Sub

    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)

        Dim CatID As Integer

        Select Case what
            Case "Category"
                ' Called from picklistform
                CatID = GetInteger(id)
                CategoryID.Text = CStr(CatID)
                FullCategory.Text = GetCategory(CatID, False)

            ' Task and note editors report back here, so the task grid is reloaded.
            Case "Task Update", "Note Update"
                ShowData()

            Case "Address" ' Called from lookup form only
                ' While the parent's address is in use the address fields come from the parent, so
                ' an address chosen in the lookup is ignored.
                If UseParent.Checked Then Exit Sub
                PlaceAddress(Me, CStr(id), False)

            Case "Billing Address" ' Called from lookup form only
                ' While billing mirrors the main address, an address chosen for billing is
                ' ignored.
                If UseAddress.Checked Then Exit Sub
                PlaceAddress(Me, CStr(id), True)

        End Select

    End Sub

    Public Sub CheckParent()

        ' If theres no parent, then the use parent checkbox should be locked
        If Not ValidID(SubOfID.Text) Then
            UseParent.Enabled = False
            ' With no valid parent, UseParent is also unchecked, so it cannot stay set with
            ' nothing to copy from.
            UseParent.Checked = False
        Else
            UseParent.Enabled = True
        End If

        ' Lock fields if we are using the parents address
        Address.Enabled = Not UseParent.Checked
        Suburb.Enabled = Not UseParent.Checked
        State.Enabled = Not UseParent.Checked
        PostCode.Enabled = Not UseParent.Checked

        ' If we are using the parents address, fetch it and display it
        If UseParent.Checked Then

            Dim ThisOne As DataTable = Nothing
            ' If the parent cannot be read, "???" appears in all four fields instead of the stale
            ' values.
            If MySQLQuickQuery("Select * from Suppliers WHERE SupplierID = " & GetInteger(SubOfID.Text), ThisOne, False) Then
                With ThisOne.Rows(0)
                    Address.Text = CStr(.Item("Address"))
                    Suburb.Text = CStr(.Item("Suburb"))
                    State.Text = CStr(.Item("State"))
                    PostCode.Text = CStr(.Item("PostCode"))
                End With
            Else
                Address.Text = "???"
                Suburb.Text = "???"
                State.Text = "???"
                PostCode.Text = "???"
            End If
            CleanupDT(ThisOne)

        End If

        ' Is this supplier a capricorn account?
        CheckCap()

    End Sub

    Private Sub CheckCap()
        ' The lower-cased combo text is matched against a fixed prefix with Like and a trailing
        ' wildcard, so the match ignores case.
        If LCase(SubCombo.Text) Like "capricorn*" Then
            CapNo.Visible = True
            CapNoLabel.Visible = True
        Else
            CapNo.Visible = False
            ' Clearing the hidden number keeps RecordOK from asking for it and keeps a stale value
            ' out of the save.
            CapNo.Text = ""
            CapNoLabel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads this supplier's saved address and writes it into every child that has UseParent set
    ''' and points here through SubOfID. It then blanks this supplier's stored billing fields when
    ''' UseAddress is set, so a mirrored billing address is not stored twice. It must run after
    ''' UpdateForm so it reads the address just saved.
    ''' </summary>
    Public Sub SupplierAddressUpdate()
        Dim DT As DataTable = Nothing
        If ValidID(SupplierID.Text) Then
            If MySQLQuickQuery("Select Address,Suburb,State,PostCode FROM Suppliers WHERE SupplierID = " & GetInteger(SupplierID.Text), DT, False) Then
                With DT.Rows(0)
                    ' Each value goes through CreateMySQLQueryString before being joined into the
                    ' UPDATE text.
                    MySQLExecute("UPDATE Suppliers SET " & _
                                 "Address = " & CreateMySQLQueryString(.Item("Address")) & ", " & _
                                 "Suburb = " & CreateMySQLQueryString(.Item("Suburb")) & ", " & _
                                 "State = " & CreateMySQLQueryString(.Item("State")) & ", " & _
                                 "PostCode = " & CreateMySQLQueryString(.Item("PostCode")) & " " & _
                                 "WHERE UseParent = True AND SubOfID = " & GetInteger(SupplierID.Text), False, "", False)
                End With
            End If
            CleanupDT(DT)
            MySQLExecute("UPDATE Suppliers SET BillingAddress = '', BillingSuburb = '', BillingState = '', BillingPostCode = '' " & _
                         "WHERE SupplierID = " & GetInteger(SupplierID.Text) & " AND UseAddress = True", False, "", False)
        End If
    End Sub

    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click

        ' Are we ok to save the data ?
        If Not RecordOK() Then Exit Sub

        ' Attempt to update the form
        If Not UpdateForm(Me, False, False) Then Exit Sub

        ' Runs only after both validation and the save succeed; any earlier failure leaves the
        ' form open for correction.
        SaveOriginalValues()
        SupplierAddressUpdate()
        ' Uses SupplierID after UpdateForm, which is when a new supplier has its ID.
        SetFullSupplier(GetInteger(SupplierID.Text))
        FinishForm(Me, "", 0)

    End Sub

    Private Sub ABN_TextChanged(sender As Object, e As EventArgs) Handles ABN.TextChanged

    End Sub

    Private Sub ABN_LostFocus(sender As Object, e As EventArgs) Handles ABN.LostFocus
        ' Reformats the ABN once the user leaves the field, not on every keystroke.
        ABN.Text = FormatABN(ABN.Text)
    End Sub

    Private Sub SubCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubCombo.SelectedIndexChanged
        DoSubComboClick()
    End Sub

    Private Sub DoSubComboClick()
        '
        ' Get the number that corresponds to the selected text
        '
        If Not FormReady Then Exit Sub

        ' Copies the number of the selected combo item into SubOfID, then CheckParent re-applies
        ' the UseParent rules and the supplier-number check for the new parent.
        SubOfID.Text = SubCombo.Items(SubCombo.SelectedIndex).IntValue.ToString
        CheckParent()

    End Sub

    Private Sub SetEmailBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetEmailBut.Click
        Static EventLock3 As Boolean
        If Not EventLock3 Then
            EventLock3 = True
            SetEmailButClick()
            EventLock3 = False
        End If
    End Sub

    Private Sub SetEmailButClick()
        If Not ValidID(SupplierID.Text) Then
            ' This form must be saved first
            If Not RecordOK() Then Exit Sub
            If Not UpdateForm(Me, False, False) Then Exit Sub
        End If
        ' Same flow as the phone button, but with "E" and the email text.
        DoEMS(Me, SetEmailBut, "E", "S", GetInteger(SupplierID.Text), Email.Text)
    End Sub


    Private Sub ChooseCatBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChooseCatBut.Click

        ' Opens the category picker limited to categories that apply to suppliers, starting from
        ' the current CategoryID; the choice comes back through MyEvent with "Category".
        DoPicklist(PickMode.PM_Categories, False, "AppliesTo = '" & "Suppliers" & "'", FormID, GetInteger(CategoryID.Text), "", 0, False, False, False, Nothing)

    End Sub

    Private Sub SupplierTab_TabIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SupplierTab.TabIndexChanged, SupplierTab.SelectedIndexChanged

        ' Delete is shown only on the Tasks tab because DoDelBut acts only on task rows.
        DeleteBut.Visible = SupplierTab.SelectedTab.Name = TasksTab.Name

        ShowData()

    End Sub

    Private Sub TaskBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskBut.Click
        Static EventLock21 As Boolean
        If Not EventLock21 Then
            EventLock21 = True
            DoTaskBut()
            EventLock21 = False
        End If
    End Sub

    Private Sub DoTaskBut()

        If Not RecordOK() Then Exit Sub

        ' Attempt to update the form
        If Not UpdateForm(Me, True, False) Then Exit Sub
        SupplierAddressUpdate()
        SetFullSupplier(GetInteger(SupplierID.Text))

        ' Creates a task of type 6 linked to this supplier, with today's date in dd/MM/yy form,
        ' which ShowTasks will then list.
        DoTask(0, 6, GetInteger(SupplierID.Text), DateTime.Now.ToString("dd/MM/yy"), 0, "", -10)

    End Sub

    Private Sub TaskGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TaskGrid.Click

    End Sub

    Private Sub TaskGrid_CellDoubleClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles TaskGrid.CellDoubleClick

        If TaskGrid.CurRow Is Nothing Then Exit Sub
        ' Column 0 holds the task ID, and column 2 holds the type name that ShowTasks filled in;
        ' both are passed to DoANT.
        Dim ID As Integer = GetInteger(TaskGrid.CurRow.Cells(0).Value)
        Dim Typ As String = CStr(TaskGrid.CurRow.Cells(2).Value)
        DoANT(ID, Typ)

    End Sub

    Private Sub HistBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistBut.Click
        Static EventLock22 As Boolean
        If Not EventLock22 Then
            EventLock22 = True
            DoHistBut()
            EventLock22 = False
        End If
    End Sub

    Private Sub DoHistBut()
        If ValidID(SupplierID.Text) Then
            ' Opens, or brings forward, the single purchase-order list form, then sets its filters
            ' so it shows only this supplier's orders. The settings are applied only if the
            ' returned form really is a POListForm.
            Dim CF As Form = GetFormRefFromID(GoToUniqueForm(GetType(POListForm), False, 0))
            If TypeOf (CF) Is POListForm Then
                Dim POF As POListForm = CType(CF, POListForm)
                POF.TypeOption1.Checked = True
                POF.RestrictInv.Checked = False
                POF.Supplier.Text = Supplier.Text
                POF.SupplierID.Text = SupplierID.Text
                POF.RestrictSupplier.Checked = True
            End If
        End If
    End Sub

    Private Sub Address_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Address.TextChanged
        ' While UseAddress is checked, each main address field copies into its billing twin on
        ' every change. UseAddressCheck does the first full copy.
        If UseAddress.Checked Then BillingAddress.Text = Address.Text
    End Sub

    Private Sub Suburb_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Suburb.TextChanged
        If UseAddress.Checked Then BillingSuburb.Text = Suburb.Text
    End Sub

    Private Sub PostCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PostCode.TextChanged
        If UseAddress.Checked Then BillingPostCode.Text = PostCode.Text
    End Sub

    Private Sub State_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles State.TextChanged
        If UseAddress.Checked Then BillingState.Text = State.Text
    End Sub

    Private Sub DeleteBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteBut.Click
        Static EventLock23 As Boolean
        If Not EventLock23 Then
            EventLock23 = True
            DoDelBut()
            EventLock23 = False
        End If
    End Sub

    Private Sub DoDelBut()
        Dim ID As Integer

        If SupplierTab.SelectedTab.Name = TasksTab.Name Then

            If TaskGrid.CurRow Is Nothing Then Exit Sub
            ' An empty current row or a non-valid ID in column 0 ends the delete without any
            ' action.
            ID = GetInteger(TaskGrid.CurRow.Cells(0).Value)

            ' Check that the ID is valid
            If Not ValidID(ID) Then Exit Sub

            DoDeleteTask(ID)

        End If

    End Sub


    Private Sub NoteBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoteBut.Click
        Static EventLock24 As Boolean
        If Not EventLock24 Then
            EventLock24 = True
            DoNoteBut()
            EventLock24 = False
        End If
    End Sub

    Private Sub DoNoteBut()


        If Not RecordOK() Then Exit Sub

        ' Attempt to update the form
        If Not UpdateForm(Me, True, False) Then Exit Sub
        SupplierAddressUpdate()
        SetFullSupplier(GetInteger(SupplierID.Text))

        DoNote(0, 6, GetInteger(SupplierID.Text), "")

    End Sub

    Private Sub LookupBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookupBut.Click

        ' False targets the main address; the result comes back through MyEvent with "Address".
        LookupAddress(Me, False)

    End Sub

    Private Sub LookupBut2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookupBut2.Click

        ' True targets the billing address; the result comes back through MyEvent with "Billing
        ' Address".
        LookupAddress(Me, True)

    End Sub

    Private Sub GoogleMapsBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoogleMapsBut.Click
        GoogleMaps(Address.Text, Suburb.Text, State.Text, PostCode.Text)
    End Sub

    Private Sub GoogleMapsBut2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoogleMapsBut2.Click
        GoogleMaps(BillingAddress.Text, BillingSuburb.Text, BillingState.Text, BillingPostCode.Text)
    End Sub

    Private Sub UseAddress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseAddress.CheckedChanged
        UseAddressCheck()

    End Sub

    Private Sub UseAddressCheck()
        ' EL is True when billing is independent, so Not EL locks the billing fields exactly while
        ' they mirror the main address. The copy that follows fills them at once instead of
        ' waiting for the next edit.
        Dim EL As Boolean = Not UseAddress.Checked
        MyLock(BillingAddress, Not EL)
        MyLock(BillingSuburb, Not EL)
        MyLock(BillingState, Not EL)
        MyLock(BillingPostCode, Not EL)
        If UseAddress.Checked Then
            BillingAddress.Text = Address.Text
            BillingSuburb.Text = Suburb.Text
            BillingState.Text = State.Text
            BillingPostCode.Text = PostCode.Text
        End If
    End Sub

    Private Sub Code_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Code.TextChanged

    End Sub

    Private Sub Code_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Code.GotFocus
        ' Suggests a code only when none is set: the first four characters of the name in upper
        ' case. For example, "Acme Hardware" gives "ACME", and a two-letter name such as "Bo"
        ' gives "BO".
        If Code.Text = "" Then Code.Text = UCase(Strings.Left(Supplier.Text, 4))
    End Sub

End Class
