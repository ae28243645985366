' Edits one service record: PrepMe loads the parts grid, the attachment and work-done lists, the
' follow-on service, the job-card options, field locks and labour rates. It clears FormReady while
' loading so the tax check changes labels without prompting. Picker buttons call DoPicklist with
' FormID, and MyEvent applies the ids it receives, by tag, to the matching fields or lists. OK
' validates through ServiceOK, saves through UpdateForm, rewrites ServiceItems from the two lists
' and passes the hide-hours and loyalty choices to any open JobCardForm for the same job. Part
' changes are written to ServiceParts at once rather than at OK.
Imports Automation.FormUtilModule
Imports Automation.Glob
Imports Automation.MySQLModule
Imports Automation.PicklistModule
Imports Automation.UtilModule

Public Class ServiceDetailsForm

    Private Sub ServiceDetailsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub AddAttBut_Click(sender As Object, e As EventArgs) Handles AddAttBut.Click
        DoPicklist(PickMode.PM_Attachments, True, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub AddWDBut_Click(sender As Object, e As EventArgs) Handles AddWDBut.Click
        DoPicklist(PickMode.PM_WorkDone, True, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChangeCatBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeCatBut.Click
        ' Only categories whose AppliesTo is 'Services' are offered, and the current CategoryID is
        ' passed in.
        DoPicklist(PickMode.PM_Categories, False, "AppliesTo = 'Services'", FormID, GetInteger(CategoryID.Text), "", 0, True, False, False, Nothing)
    End Sub

    Private Sub ChangeAccountBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeAccountBut.Click
        ' Limits the choice to Income and Other Income accounts.
        DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Income' OR AccountType = 'Other Income')", FormID, GetInteger(AccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChangeFOSBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeFOSBut.Click
        DoPicklist(PickMode.PM_Services, False, "", FormID, GetInteger(FollowOnServiceID.Text), "", 0, False, False, True, Nothing)
    End Sub

    ''' <summary>
    ''' Loading order matters: FormReady stays False until the end, so CheckIncEx only relabels
    ''' prices and never asks to add or remove tax while fields are being filled.
    ''' </summary>
    Public Overrides Sub PrepMe()
        Dim rsTemp As DataTable = Nothing

        FormReady = False

        ServicePartsGridRefresh()
        LoadServiceItems()

        ' A new service (no valid ServiceID) that already has a tax code starts tax-inclusive when
        ' DefaultTaxInc is set.
        If Not ValidID(ServiceID.Text) AndAlso ValidID(TaxCodeID.Text) AndAlso DefaultTaxInc Then TaxIncluded.Checked = True

        If ValidID(FollowOnServiceID.Text) Then
            ' If the follow-on service can't be read, its id is cleared, so a stale
            ' FollowOnServiceID is not saved again.
            If MySQLQuickQuery("Select Service from Services where ServiceID = " & GetInteger(FollowOnServiceID.Text), rsTemp, False) Then
                FollowOn.Text = rsTemp.Rows(0)("Service")
            Else
                FollowOnServiceID.Text = ""
            End If
            CleanupDT(rsTemp)
        End If
        ' A stored zero is shown as blank in both follow-on interval fields.
        If (FollowOnMonths.Text = "0") Then FollowOnMonths.Text = ""
        If (FollowOnKs.Text = "0") Then FollowOnKs.Text = ""

        ' The job-card options appear only when the form was opened from a job card. Both
        ' checkboxes are editable only while JIC reads "No".
        If ValidID(FromJobCardID.Text) Then
            JobOptFrame.Text = FromJobCardText.Text
            JobOptFrame.Visible = True
            HideHoursDefault.Visible = False
            HideHours.Visible = True
            HideHours.Enabled = (JIC.Text = "No")
            HideHours.Checked = (HH.Text = "Yes")
            UseLoyalty.Visible = True
            UseLoyalty.Enabled = (JIC.Text = "No")
            UseLoyalty.Checked = (UL.Text = "Yes")
        Else
            JobOptFrame.Visible = False
            HideHoursDefault.Visible = True
        End If

        ' System services keep their description and code. Their category is locked only once one
        ' is set, so a missing category can still be chosen.
        If IsSystem.Checked Then
            MyLock(Service, True)
            MyLock(Code, True)
            If ValidID(CategoryID.Text) Then
                MyLock(FullCategory, True)
                MyLock(ChangeCatBut, True)
            Else
                MyLock(FullCategory, False)
                MyLock(ChangeCatBut, False)
            End If
        Else
            MyLock(Service, False)
            MyLock(Code, False)
            MyLock(FullCategory, False)
            MyLock(ChangeCatBut, False)
        End If
        ' FullCategory is always read-only, whatever the lock above did, because it is filled only
        ' from the category picker.
        FullCategory.ReadOnly = True

        LoadLabourRates()
        CheckIncEx()
        CheckRSA()

        ShowHaveComments(Me)

        FormReady = True
    End Sub

    ''' <summary>
    ''' Applies a selection by its tag. The single-id tags (Category, Service, Tax Code, Account)
    ''' fill both the id box and its display text. The list tags (Checklists, Work Done Items,
    ''' Parts) loop over id as a collection.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Dim ctr As Integer

        Select Case what
            Case "Category"
                CategoryID.Text = id.ToString
                FullCategory.Text = GetCategory(GetInteger(id), False)
            Case "Service"
                FollowOnServiceID.Text = id.ToString
                FollowOn.Text = UtilModule.GetService(GetInteger(id))
            Case "Checklists"
                ' Checklist ids go to AttachmentsList; AddItemToList drops invalid ids and ids
                ' already listed.
                For ctr = 0 To id.count - 1
                    AddItemToList(AttachmentsList, id(ctr), GetAttachmentTitle(id(ctr)))
                Next
            Case "Work Done Items"
                For ctr = 0 To id.count - 1
                    AddItemToList(WorkDoneList, id(ctr), GetWorkDoneTitle(id(ctr)))
                Next
            Case "Tax Code"
                TaxCodeID.Text = id.ToString
                TaxCode.Text = GetTaxCode(GetInteger(id), False)
            Case "Account"
                AccountID.Text = id.ToString
                FullAccount.Text = GetAccount(GetInteger(id), False)
            Case "Parts"
                Dim GotError As Boolean = False
                Dim Added As Boolean = False
                Dim PartID As Integer
                Dim PartClass As String = ""
                Dim PartNum As String = ""
                Dim Part As String = ""
                Dim Quantity As Double = 0
                Dim QtyOnHand As Integer = 0
                Dim Q As Double

                For ctr = 0 To id.count - 1
                    PartID = id(ctr)
                    GetPartDetails(PartID, PartClass, PartNum, Part, Quantity, QtyOnHand)
                    ' Buy-In and Rebuild parts are refused. GotError shows the message once per
                    ' selection, however many such parts were picked.
                    If PartClass = "Buy-In" Or PartClass = "Rebuild" Then
                        If Not GotError Then
                            MyMsgBox("Buy-Ins and Rebuilds cannot be attached to services.", "Automation", False, "")
                            GotError = True
                        End If
                    Else
                        ' Issues with stock not being available should always be dealt with outside of the Services items e.g. the Quote (Job) and Invoice
                        Q = GetQuantity(1, False, 0, False, -1, "Enter quantity for " & Part)
                        ' A result of -1 is treated as no quantity entered, and that part is
                        ' skipped. The rest of the selection is still processed.
                        If Q <> -1 Then
                            AddServicePart(GetInteger(ServiceID.Text), PartID, Q, True)
                            Added = True
                        End If
                    End If
                Next

                ' The grid is reloaded once after the loop, and only if at least one part was
                ' written.
                If Added Then ServicePartsGridRefresh()

        End Select
    End Sub


    ''' <summary>
    ''' Rebuilds both lists from ServiceItems joined to TextItems. Rows with Class "A" go to
    ''' attachments and "W" to work done, the same type letters SaveServiceExtras writes. For an
    ''' unsaved service, both lists are left empty.
    ''' </summary>
    Sub LoadServiceItems()
        Dim rsTemp As DataTable = Nothing

        AttachmentsList.Items.Clear()
        WorkDoneList.Items.Clear()

        If ValidID(ServiceID.Text) Then
            If MySQLQuickQuery("Select * from TextItems,ServiceItems WHERE ServiceItems.ServiceID = " & GetInteger(ServiceID.Text) & " AND TextItems.Class = ServiceItems.ItemType AND TextItems.TextItemID = ServiceItems.ItemID", rsTemp, False) Then
                For intCtr As Integer = 0 To rsTemp.Rows.Count - 1
                    If rsTemp.Rows(intCtr)("Class") = "A" Then
                        AddItemToList(AttachmentsList, rsTemp.Rows(intCtr)("TextItemID"), rsTemp.Rows(intCtr)("Title"))
                    End If
                    If rsTemp.Rows(intCtr)("Class") = "W" Then
                        AddItemToList(WorkDoneList, rsTemp.Rows(intCtr)("TextItemID"), rsTemp.Rows(intCtr)("Title"))
                    End If
                Next
            End If
            CleanupDT(rsTemp)
        End If
    End Sub

    ''' <summary>
    ''' Adds an item only if ValidID accepts its id and FindListNumberValue does not find that id
    ''' already in the list, so picking the same item twice leaves one entry.
    ''' </summary>
    Private Sub AddItemToList(lst As ListBox, ItemID As Integer, ItemDesc As String)
        If ValidID(ItemID) AndAlso Not FindListNumberValue(lst, ItemID) Then
            lst.Items.Add(New MyComboItem(ItemDesc, ItemID))
        End If
    End Sub


    ''' <summary>
    ''' Rescales all three prices when the tax-included box changes. The direction is 1 to add tax
    ''' and -1 to remove it. No prompt appears while FormReady is False or when the tax code's rate
    ''' is zero. Labour rates and labels are refreshed either way.
    ''' </summary>
    Sub CheckIncEx()
        Dim TaxRate As Double = GetTaxRate(GetInteger(TaxCodeID.Text))

        If TaxIncluded.Checked Then
            If FormReady And (TaxRate <> 0) Then
                If YesNo("Add tax to values?", "Add tax?") Then
                    Call CalcTax(Price1, TaxRate, 1)
                    Call CalcTax(Price2, TaxRate, 1)
                    Call CalcTax(Price3, TaxRate, 1)
                End If
            End If
        Else
            If FormReady And (TaxRate <> 0) Then
                If YesNo("Remove tax from values?", "Remove tax?") Then
                    Call CalcTax(Price1, TaxRate, -1)
                    Call CalcTax(Price2, TaxRate, -1)
                    Call CalcTax(Price3, TaxRate, -1)
                End If
            End If
        End If

        ShowLabourRates()
        CheckLabels()
    End Sub

    ''' <summary>
    ''' Maps RSAIssueMonths to the combo text. Only 9 and 12 are kept; any other value, including
    ''' blank or 0, shows "6 months".
    ''' </summary>
    Private Sub CheckRSA()

        Dim Months As Integer = 6

        If GetInteger(RSAIssueMonths.Text) = 9 Then
            Months = 9
        End If
        If GetInteger(RSAIssueMonths.Text) = 12 Then
            Months = 12
        End If

        Select Case Months
            Case 6
                RSAMonthsCombo.Text = "6 months"
            Case 9
                RSAMonthsCombo.Text = "9 months"
            Case 12
                RSAMonthsCombo.Text = "12 months"
        End Select

    End Sub

    ''' <summary>
    ''' The price heading reflects both the tax mode and whether Code is a labour service. For
    ''' example, a labour service with tax included shows "Hourly rate (Inc. Tax)".
    ''' </summary>
    Sub CheckLabels()
        If TaxIncluded.Checked Then
            If IsLabourService(Code.Text) Then
                PriceFrame.Text = "Hourly rate (Inc. Tax)"
            Else
                PriceFrame.Text = "Price (Inc. Tax)"
            End If
        Else
            If IsLabourService(Code.Text) Then
                PriceFrame.Text = "Hourly rate (Ex. Tax)"
            Else
                PriceFrame.Text = "Price (Ex. Tax)"
            End If
        End If

        ' Labour services hide RateFrame and point LRSID at their own id once saved, or at
        ' LabourServiceID before then.
        If IsLabourService(Code.Text) Then
            RateFrame.Visible = False
            ' Get Multi Rates
            If ValidID(ServiceID.Text) Then
                LRSID.Text = ServiceID.Text
            Else
                LRSID.Text = LabourServiceID
            End If
        Else
            RateFrame.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Fills LRCombo from the LabourRate collection and selects the entry matching LRSID. LRSID
    ''' falls back to LabourServiceID when it holds no valid id.
    ''' </summary>
    Private Sub LoadLabourRates()
        Dim ctr As Long

        LRCombo.Items.Clear()
        For ctr = 0 To LabourRate.Count - 1
            LRCombo.Items.Add(New MyComboItem(LabourRate(ctr).Code, LabourRate(ctr).ServiceID))
        Next

        If Not ValidID(GetInteger(LRSID.Text)) Then
            LRSID.Text = LabourServiceID
        End If

        Call FindComboNumberValue(LRCombo, GetInteger(LRSID.Text))
    End Sub

    ''' <summary>
    ''' Shows rate levels 1 to 3 for the service in LRSID, or for LabourServiceID when LRSID is
    ''' invalid. Each rate is fetched with or without tax to match the TaxIncluded box.
    ''' </summary>
    Private Sub ShowLabourRates()
        Dim L() As Decimal
        Dim ctr As Integer
        Dim SrvID As Integer

        ReDim L(4)

        SrvID = GetInteger(LRSID.Text)
        If Not ValidID(SrvID) Then
            SrvID = LabourServiceID
        End If

        For ctr = 1 To 3
            L(ctr) = GetLabourRate(SrvID, ctr, TaxIncluded.Checked)
        Next

        For ctr = 1 To 3
            Select Case ctr
                Case 1
                    SLR1.Text = FormatCurrency(L(ctr))
                Case 2
                    SLR2.Text = FormatCurrency(L(ctr))
                Case 3
                    SLR3.Text = FormatCurrency(L(ctr))
            End Select
        Next
    End Sub

    Private Sub ChangeTaxBut_Click(sender As Object, e As EventArgs) Handles ChangeTaxBut.Click
        DoPicklist(PickMode.PM_TaxCodes, False, "", FormID, GetInteger(TaxCodeID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Sub ServicePartsGridRefresh()
        Dim rsTemp As DataTable = Nothing
        Dim strSQL As String
        Dim SrvID As Integer

        SrvID = GetInteger(ServiceID.Text)

        ' An invalid id becomes 0, so the query still runs and the grid still gets its columns for
        ' an unsaved service.
        If Not ValidID(SrvID) Then
            SrvID = 0
        End If

        strSQL = "Select Parts.PartID,ServiceParts.Quantity,Parts.PartNumber,Parts.Part FROM ServiceParts,Parts WHERE ServiceParts.ServiceID = " & SrvID & " AND ServiceParts.PartID = Parts.PartID"

        MySQLQuickQuery(strSQL, rsTemp, False)

        ' The column order fixes the cell indexes the edit and delete handlers read: 0 is PartID,
        ' 1 is Quantity, and 3 is the part name.
        SetupGridFromArray(PartsGrid, {"_PartID", "Quantity", "Part Number", "Part"})
        PopulateGrid(PartsGrid, rsTemp, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)

        CleanupDT(rsTemp)
    End Sub

    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click
        ' SBAR persists between calls. While DoOKButClick is still running, a second click that
        ' reaches this handler does nothing.
        Static SBAR As Boolean

        If Not SBAR Then
            SBAR = True
            DoOKButClick()
            SBAR = False
        End If
    End Sub

    ''' <summary>
    ''' Checks required fields in order and focuses the first failure, switching to DetailsTab for
    ''' account, tax code and category. As a side effect, it sets HaveComments to "1" or "0" from
    ''' whether Comments has non-blank text.
    ''' </summary>
    Private Function ServiceOK() As Boolean

        If Service.Text = "" Then
            MyMsgBox("You must enter a description for this service.", "Automation", False, "")
            MyControlFocus(Service)
            Return False
        End If

        If Code.Text = "" Then
            MyMsgBox("You must enter a code for this service.", "Automation", False, "")
            MyControlFocus(Code)
            Return False
        End If

        ' Reserved codes are compared in upper case, so "lab" is refused too. The check is skipped
        ' when Code is read-only.
        If Not Code.ReadOnly And (UCase(Code.Text) = "LAB" Or UCase(Code.Text) = "CASH" Or UCase(Code.Text) = "CHARGE" Or UCase(Code.Text) = "CREDIT" Or UCase(Code.Text) = "DISCOUNT" Or UCase(Code.Text) = "SURCHARGE" Or UCase(Code.Text) = "DYNAMIC") Then
            MyMsgBox("That Code is reserved by the system.", "Automation", False, "")
            Code.Text = ""
            MyControlFocus(Code)
            Return False
        End If

        If Not ValidID(AccountID.Text) Then
            MyMsgBox("This item must be linked to an account.", "Automation", False, "")
            ServiceTab.SelectedTab = DetailsTab
            MyControlFocus(FullAccount)
            Return False
        End If

        If Not ValidID(TaxCodeID.Text) Then
            MyMsgBox("This item must have a tax code.", "Automation", False, "")
            ServiceTab.SelectedTab = DetailsTab
            MyControlFocus(TaxCode)
            Return False
        End If

        ' A category is required only for one particular Organisation value.
        If Organisation = "Zalveno" And Not ValidID(CategoryID.Text) Then
            MyMsgBox("You must choose a category for this service.", "Automation", False, "")
            ServiceTab.SelectedTab = DetailsTab
            MyControlFocus(FullCategory)
            Return False
        End If

        ' See whether we have any attached comments
        If Trim(Comments.Text) <> "" Then
            HaveComments.Text = "1"
        Else
            HaveComments.Text = "0"
        End If

        Return True
    End Function

    ''' <summary>
    ''' Replaces all ServiceItems rows for the service: one DELETE, then one INSERT per list entry,
    ''' using type 'A' for attachments and 'W' for work done. The statements are batched and
    ''' executed together. Nothing is written unless ServiceID is valid.
    ''' </summary>
    Sub SaveServiceExtras()
        Dim SrvID As Integer
        Dim SQL As String = ""
        Dim ctr As Integer
        Dim ItemID As Integer

        SrvID = GetInteger(ServiceID.Text)

        If ValidID(SrvID) Then
            AddToBatchSQL("DELETE FROM ServiceItems WHERE ServiceID = " & SrvID, SQL, False, False)

            ' Save the new/changed attached documents
            For ctr = 0 To AttachmentsList.Items.Count - 1
                If TypeOf AttachmentsList.Items(ctr) Is MyComboItem Then
                    ItemID = AttachmentsList.Items(ctr).IntValue
                    AddToBatchSQL("INSERT INTO ServiceItems (ServiceID,ItemType,ItemID) VALUES (" & SrvID & ",'A'," & ItemID & ")", SQL, False, False)
                End If
            Next

            ' Save the new/changed Work Done Items
            For ctr = 0 To WorkDoneList.Items.Count - 1
                If TypeOf WorkDoneList.Items(ctr) Is MyComboItem Then
                    ItemID = WorkDoneList.Items(ctr).IntValue
                    AddToBatchSQL("INSERT INTO ServiceItems (ServiceID,ItemType,ItemID) VALUES (" & SrvID & ",'W'," & ItemID & ")", SQL, False, False)
                End If
            Next

            If SQL <> "" Then
                MySQLExecute(SQL, False, "Save Service Extras", False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order matters: validation and UpdateForm must succeed before anything else is saved. The
    ''' extras and job-card updates read ServiceID.Text only after UpdateForm has run.
    ''' </summary>
    Private Sub DoOKButClick()

        If Not ServiceOK() Then Exit Sub
        If Not UpdateForm(Me, True, False) Then Exit Sub

        SaveOriginalValues()

        SaveServiceExtras()

        If IsLabourService(Code.Text) Then
            Call GetLabourRates()
        End If

        ' Hide Hours if necessary
        If FromJobCardText.Text <> "" Then
            ' Every open JobCardForm whose JobID matches FromJobCardID gets the current hide-hours
            ' and loyalty choices for this service.
            For Each cr As JobCardForm In Application.OpenForms.OfType(Of JobCardForm).ToList
                If GetInteger(cr.JobID.Text) = GetInteger(FromJobCardID.Text) Then
                    cr.HideHours(GetInteger(ServiceID.Text), HideHours.Checked)
                    cr.UseLoyalty(GetInteger(ServiceID.Text), UseLoyalty.Checked)
                End If
            Next
        End If

        FinishForm(Me, "", 0)
    End Sub

    Private Sub AddPartsBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddPartsBut.Click
        Dim blnUpdateRes As Boolean

        ' An unsaved service is validated and saved first. The picked parts are then written
        ' through AddServicePart using ServiceID.Text, so a valid id is needed beforehand.
        If Not ValidID(GetInteger(ServiceID.Text)) Then
            If Not ServiceOK() Then Exit Sub
            blnUpdateRes = UpdateForm(Me, False, False)
            If Not blnUpdateRes Then Exit Sub
            SaveOriginalValues()
        End If
        DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 3, False, False, False, Nothing)
    End Sub

    Private Sub EditPartsBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditPartsBut.Click
        Dim SrvID As Integer
        Dim PartID As Integer
        Dim OldQty As Double
        Dim Q As Double

        ' Works on the current grid row; with no row selected, nothing happens.
        If PartsGrid.CurRow Is Nothing Then Exit Sub

        PartID = GetInteger(PartsGrid.CurRow.Cells(0).Value)
        SrvID = GetInteger(ServiceID.Text)
        OldQty = GetDouble(PartsGrid.CurRow.Cells(1).Value)

        ' Issues with stock not being available should always be dealt with outside of the Services items e.g. the Quote (Job) and Invoice
        Q = GetQuantity(OldQty, True, 0, False, -1, "Quantity of " & PartsGrid.CurRow.Cells(3).Value)

        ' The part is rewritten only when a quantity was entered (not -1) and it differs from the
        ' old one. For example, editing 2 to 2 writes nothing.
        If OldQty <> Q And Q <> -1 Then
            AddServicePart(SrvID, PartID, Q, False)
            ServicePartsGridRefresh()
        End If
    End Sub
    Private Sub DeletePartsBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePartsBut.Click
        Dim SrvID As Integer
        Dim PartID As Integer

        If PartsGrid.CurRow Is Nothing Then Exit Sub

        PartID = GetInteger(PartsGrid.CurRow.Cells(0).Value)
        SrvID = GetInteger(ServiceID.Text)

        ' The deletion runs against ServiceParts at once, outside OK and Cancel, and the grid is
        ' then reloaded.
        If YesNo("Are you sure you want to remove this part from this service?", "Remove part from job card?") Then
            MySQLExecute("DELETE FROM ServiceParts WHERE ServiceID = " & SrvID & " AND PartID = " & PartID, False, "", False)
            ServicePartsGridRefresh()
        End If
    End Sub
    ''' <summary>
    ''' Removes only from the list. ServiceItems changes when SaveServiceExtras rewrites the rows on
    ''' OK.
    ''' </summary>
    Private Sub DelAttBut_Click(sender As Object, e As EventArgs) Handles DelAttBut.Click
        If AttachmentsList.SelectedItem Is Nothing Then
            Exit Sub
        End If
        AttachmentsList.Items.Remove(AttachmentsList.SelectedItem)
    End Sub
    Private Sub DelWDBut_Click(sender As Object, e As EventArgs) Handles DelWDBut.Click
        If WorkDoneList.SelectedItem Is Nothing Then
            Exit Sub
        End If
        WorkDoneList.Items.Remove(WorkDoneList.SelectedItem)
    End Sub
End Class
