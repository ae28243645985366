Partial Public Class ClientDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Saves the client in the same order as the Note button, then sets the full name that the
    ''' lists sort by. Returns False when ClientOK refuses the entry or the save fails.
    ''' </summary>
    Private Function SaveClient() As Boolean
        If ClientOK() = False OrElse UpdateForm(Me, False, False) = False Then Return False
        ClientAddressUpdate()
        ClientAccountUpdate()
        SetFullClient(GetInteger(ClientID.Text))
        Return True
    End Function

    Private Sub OKBut_Click() Handles OKBut.Click
        If SaveClient() Then
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

    Private Sub CancelBut_Click() Handles CancelBut.Click
        Close()
    End Sub

    Private Sub TaskButClick()
        ' TaskType 2 links the task to a client, as ShowTasks reads it back.
        If SaveClient() Then DoTask(0, 2, GetInteger(ClientID.Text), Date.Now.ToString("dd/MM/yy"), 0, "", -10)
    End Sub

    Private Sub EstimateBut_Click() Handles EstimateBut.Click
        ' The chosen vehicle comes back to MyEvent as "Vehicle", which opens the new estimate.
        If SaveClient() Then
            SetCurrentClient(GetInteger(ClientID.Text))
            DoPicklist(PickMode.PM_Vehicles, False, "ClientID = " & GetInteger(ClientID.Text), FormID, 0, "", 0, False, False, False, Nothing)
        End If
    End Sub

    Private Sub PrintBut_Click() Handles PrintBut.Click
        ' Print is enabled on the Referrals tab only.
        If ValidID(ClientID.Text) Then DoReferralReport(GetInteger(ClientID.Text), ClientCompany.Text)
    End Sub

    Private Sub EmailBut_Click() Handles EmailBut.Click
        ' Email is enabled on the History tab. It sends the chosen invoice or estimate, as the job
        ' card's Email button does, and the list then marks it as emailed.
        Dim What As String
        If HistGrid.CurRow Is Nothing Then Exit Sub
        Select Case ShowBox.Text
            Case "Jobs", "Jobs - all", "Jobs - loyalty", "Jobs - RSA"
                What = "Invoice"
                If HistGrid.CurRow.Cells(10).Value = "Credit" Then What = "Credit Memo"
            Case "Estimates"
                What = "Estimate"
            Case Else
                Exit Sub
        End Select
        If OkToEmail("client", What, Email.Text, True) AndAlso DoEmailInvoice(GetInteger(HistGrid.CurRow.Cells(0).Value), What, GetInteger(ClientID.Text), ClientCompany.Text, Email.Text) Then
            ShowHistory()
        End If
    End Sub

    Private Sub DeleteBut_Click() Handles DeleteBut.Click
        If ClientTab.SelectedTab.Name = HistoryTab.Name Then
            If HistGrid.CurRow Is Nothing Then Exit Sub
            ' Only the job and estimate lists hold a JobID in column 0.
            Select Case ShowBox.Text
                Case "Jobs", "Jobs - all", "Jobs - loyalty", "Jobs - RSA", "Estimates"
                    DoDeleteJob(GetInteger(HistGrid.CurRow.Cells(0).Value), FormID)
            End Select
        ElseIf ClientTab.SelectedTab.Name = TasksTab.Name Then
            If TaskGrid.CurRow Is Nothing Then Exit Sub
            DoDeleteTask(GetInteger(TaskGrid.CurRow.Cells(0).Value))
        End If
    End Sub

    Private Sub HistGrid_CellDoubleClick() Handles HistGrid.CellDoubleClick
        If HistGrid.CurRow Is Nothing Then Exit Sub
        Dim ID As Integer = GetInteger(HistGrid.CurRow.Cells(0).Value)
        ' Column 0 holds the ID of the kind of record the list shows. A service reminder has no
        ' window of its own.
        Select Case ShowBox.Text
            Case "Jobs", "Jobs - all", "Jobs - loyalty", "Jobs - RSA", "Estimates"
                DoJobCard(ID)
            Case "Bookings"
                DoBookingDetails(ID)
            Case "Payments"
                DoReceipt(ID)
        End Select
    End Sub

    Private Sub TaskGrid_CellDoubleClick() Handles TaskGrid.CellDoubleClick
        If TaskGrid.CurRow Is Nothing Then Exit Sub
        ' Column 2 holds "Appointment", "Task" or, for a note, its method. DoANT opens anything
        ' else as a note.
        DoANT(GetInteger(TaskGrid.CurRow.Cells(0).Value), TaskGrid.CurRow.Cells(2).Value)
    End Sub

    Private Sub MyACGrid_CellDoubleClick() Handles MyACGrid.CellDoubleClick
        If MyACGrid.CurRow Is Nothing Then Exit Sub
        DoMyACMessageDetails(GetInteger(MyACGrid.CurRow.Cells(0).Value))
    End Sub

    Private Sub ReferGrid_CellDoubleClick() Handles ReferGrid.CellDoubleClick
        If ReferGrid.CurRow Is Nothing Then Exit Sub
        Dim dt As DataTable = Nothing
        ' A referral row comes from a referred job or from an applied reward.
        If MySQLQuickQuery("Select JobID,RewardID FROM Refers WHERE ReferID = @ReferID", dt, False, New Dictionary(Of String, Object) From {{"@ReferID", GetInteger(ReferGrid.CurRow.Cells(0).Value)}}) Then
            If ValidID(GetInteger(dt.Rows(0)("JobID"))) Then
                DoJobCard(GetInteger(dt.Rows(0)("JobID")))
            ElseIf ValidID(GetInteger(dt.Rows(0)("RewardID"))) Then
                DoRewardDetails(GetInteger(dt.Rows(0)("RewardID")))
            End If
        End If
        CleanupDT(dt)
    End Sub

    Private Sub AddDriverBut_Click() Handles AddDriverBut.Click
        ' A driver belongs to a saved client, so a new client is saved first.
        If ValidID(ClientID.Text) OrElse SaveClient() Then DoDriverDetails(0, GetInteger(ClientID.Text))
    End Sub

    Private Sub EditDriverBut_Click() Handles EditDriverBut.Click, DriverGrid.CellDoubleClick
        If DriverGrid.CurRow Is Nothing Then Exit Sub
        DoDriverDetails(GetInteger(DriverGrid.CurRow.Cells(0).Value))
    End Sub

    Private Sub DeleteDriverBut_Click() Handles DeleteDriverBut.Click
        If DriverGrid.CurRow Is Nothing Then Exit Sub
        If YesNo("Are you sure you want to delete this driver?", "Delete driver?") Then
            MySQLExecute("DELETE FROM Drivers WHERE DriverID = @DriverID", False, "", False, New Dictionary(Of String, Object) From {{"@DriverID", GetInteger(DriverGrid.CurRow.Cells(0).Value)}})
            ShowDrivers()
        End If
    End Sub

    Private Sub SetEmailBut_Click() Handles SetEmailBut.Click
        ' The addresses are kept against the saved client, so a new client is saved first.
        If ValidID(ClientID.Text) OrElse SaveClient() Then DoEMS(Me, SetEmailBut, "E", "C", GetInteger(ClientID.Text), Email.Text)
    End Sub

    Private Sub SetMobileBut_Click() Handles SetMobileBut.Click
        If ValidID(ClientID.Text) OrElse SaveClient() Then DoEMS(Me, SetMobileBut, "M", "C", GetInteger(ClientID.Text), Mobile.Text)
    End Sub

    Private Sub SetDiscountBut_Click() Handles SetDiscountBut.Click
        ' The discount window starts from this form's values and hands them back through SetDisc.
        Dim F As New ClientDiscountForm With {.MdiParent = GetMainFormRef(), .DependencyID = FormID}
        F.PLDisc.Text = PLDisc.Text
        F.PLNote.Text = PLNote.Text
        F.PDisc.Text = PDisc.Text
        F.PNote.Text = PNote.Text
        F.LDisc.Text = LDisc.Text
        F.LNote.Text = LNote.Text
        SetFormPosFromControl(F, SetDiscountBut)
        F.Show()
    End Sub

    Private Sub SelectCatBut_Click() Handles SelectCatBut.Click
        ' The chosen category comes back to MyEvent as "Client Category".
        DoPicklist(PickMode.PM_ClientCats, False, "", FormID, GetInteger(ClientCatID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub Category_KeyDown(sender As Object, e As KeyEventArgs) Handles Category.KeyDown
        ' The category box is read only. Delete clears the category.
        If e.KeyCode = Keys.Delete Then
            ClientCatID.Text = "0"
            Category.Text = ""
        End If
    End Sub

    Private Sub LookupBut_Click() Handles LookupBut.Click
        LookupAddress(Me, False)
    End Sub

    Private Sub LookupBut2_Click() Handles LookupBut2.Click
        LookupAddress(Me, True)
    End Sub

    Private Sub GoogleMapsBut_Click() Handles GoogleMapsBut.Click
        GoogleMaps(Address.Text, Suburb.Text, State.Text, PostCode.Text)
    End Sub

    Private Sub GoogleMapsBut2_Click() Handles GoogleMapsBut2.Click
        GoogleMaps(BillingAddress.Text, BillingSuburb.Text, BillingState.Text, BillingPostCode.Text)
    End Sub

    Private Sub ABN_LostFocus() Handles ABN.LostFocus
        ABN.Text = FormatABN(ABN.Text)
    End Sub

    Private Sub Address_TextChanged() Handles Address.TextChanged, Suburb.TextChanged, State.TextChanged, PostCode.TextChanged
        ' The billing fields follow the address while "Same as address" is ticked.
        If UseAddress.Checked = True Then UseAddressCheck()
    End Sub

    Sub UseAddressCheck() Handles UseAddress.CheckedChanged
        ' The billing fields are locked while they mirror the address.
        MyLock(BillingAddress, UseAddress.Checked)
        MyLock(BillingSuburb, UseAddress.Checked)
        MyLock(BillingState, UseAddress.Checked)
        MyLock(BillingPostCode, UseAddress.Checked)
        If UseAddress.Checked = True Then
            BillingAddress.Text = Address.Text
            BillingSuburb.Text = Suburb.Text
            BillingState.Text = State.Text
            BillingPostCode.Text = PostCode.Text
        End If
    End Sub

    Private Sub UseParent_CheckedChanged() Handles UseParent.CheckedChanged
        ' PrepMe runs CheckParent itself once SubOfID is loaded.
        If FormReady = True Then CheckParent()
    End Sub

    Private Sub SubCombo_SelectedIndexChanged() Handles SubCombo.SelectedIndexChanged
        If FormReady = False Then Exit Sub
        SubOfID.Text = SubCombo.Items(SubCombo.SelectedIndex).IntValue.ToString
        CheckParent()
    End Sub

    Private Sub IsPrivate_CheckedChanged(sender As Object, e As EventArgs) Handles IsPrivate.CheckedChanged, IsBusiness.CheckedChanged
        ' Private and Business are exclusive: ticking one unticks the other, and unticking one
        ' ticks the other. A business shows its contact, anyone else a title and first name.
        Dim Other As CheckBox = If(sender Is IsPrivate, IsBusiness, IsPrivate)
        Other.Checked = Not CType(sender, CheckBox).Checked
        GenderLabel.Visible = Not IsBusiness.Checked
        Gender.Visible = Not IsBusiness.Checked
        FirstNameLabel.Visible = Not IsBusiness.Checked
        FirstName.Visible = Not IsBusiness.Checked
        ContactLabel.Visible = IsBusiness.Checked
        CompanyContact.Visible = IsBusiness.Checked
    End Sub

    Sub PresentPP()
        ' Each hidden PP field holds a price level, shown by its row's button of that number: a
        ' PPParts of 2 ticks Parts2.
        FP1.Checked = (PPFP.Text = "1") : FP2.Checked = (PPFP.Text = "2") : FP3.Checked = (PPFP.Text = "3")
        Mech1.Checked = (PPMech.Text = "1") : Mech2.Checked = (PPMech.Text = "2") : Mech3.Checked = (PPMech.Text = "3")
        Labour1.Checked = (PPLabour.Text = "1") : Labour2.Checked = (PPLabour.Text = "2") : Labour3.Checked = (PPLabour.Text = "3")
        Parts1.Checked = (PPParts.Text = "1") : Parts2.Checked = (PPParts.Text = "2") : Parts3.Checked = (PPParts.Text = "3")
    End Sub

    Private Sub PP_CheckedChanged(sender As Object, e As EventArgs) Handles FP1.CheckedChanged, FP2.CheckedChanged, FP3.CheckedChanged,
            Mech1.CheckedChanged, Mech2.CheckedChanged, Mech3.CheckedChanged, Labour1.CheckedChanged, Labour2.CheckedChanged,
            Labour3.CheckedChanged, Parts1.CheckedChanged, Parts2.CheckedChanged, Parts3.CheckedChanged
        ' The ticked button writes its level, the last character of its name, into its row's PP
        ' field.
        Dim RB As RadioButton = CType(sender, RadioButton)
        If RB.Checked = False Then Exit Sub
        Dim Level As String = Strings.Right(RB.Name, 1)
        If RB.Parent Is FPPanel Then PPFP.Text = Level
        If RB.Parent Is MechPanel Then PPMech.Text = Level
        If RB.Parent Is LabourPanel Then PPLabour.Text = Level
        If RB.Parent Is PartsPanel Then PPParts.Text = Level
    End Sub

    Private Sub LoyaltyPoints_DoubleClick() Handles LoyaltyPoints.DoubleClick
        ' Shows the jobs that earned or used the points.
        ShowBox.Text = "Jobs - loyalty"
        ClientTab.SelectedTab = HistoryTab
    End Sub

    ''' <summary>
    ''' These events need no work of their own: the clicks on the tab, the grids (a double click
    ''' opens a row) and the points label, and the edits of fields that are only read when the
    ''' client is saved or, for StartDate, when the date range is applied.
    ''' </summary>
    Private Sub NoWork() Handles ContactTab.Click, HistGrid.Click, TaskGrid.Click, MyACGrid.Click, ReferGrid.Click,
            DriverGrid.Click, LoyaltyPoints.Click, ClientCompany.LostFocus, Category.TextChanged, PaymentTerms.TextChanged,
            PaymentTerms.SelectedIndexChanged, StartDate.TextChanged
    End Sub

End Class
