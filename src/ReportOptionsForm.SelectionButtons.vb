' Connects the report options form's buttons and check boxes to picklist dialogs and to enabling
' or disabling option controls. Each selection button calls DoPicklist with a PickMode, a
' True/False flag, an optional filter expression, the form's FormID and either a starting ID or a
' Selected* collection. Several buttons share one collection, so a selection made on one report
' panel also applies to another panel that uses it. Check-box handlers set which controls inside
' the Received and Barcode containers are enabled.
Imports Automation.Glob

Partial Public Class ReportOptionsForm
    Inherits MyBaseFormClass

    Private Sub ChooseSpecificClientBut_Click(sender As Object, e As EventArgs) Handles ChooseSpecificClientBut.Click
        ' The single-choice pickers, for a client here and for an employee and a vehicle below,
        ' pass False, the integer from the matching ID text box as the starting value, and Nothing
        ' in place of a collection.
        DoPicklist(PickMode.PM_Clients, False, "", FormID, GetInteger(SpecificClientID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub SDIJobsBut_Click(sender As Object, e As EventArgs) Handles SDIJobsBut.Click
        DoPicklist(PickMode.PM_Jobs, True, "", FormID, 0, "", 0, False, False, False, SelectedJIDs)
    End Sub

    Private Sub SelectCategoriesBut_Click(sender As Object, e As EventArgs) Handles SelectCategoriesBut.Click
        DoPicklist(PickMode.PM_Categories, True, "", FormID, 0, "", 0, False, False, False, SelectedCatIDs)
    End Sub


    Private Sub SelectClientsBut_Click(sender As Object, e As EventArgs) Handles SelectClientsBut.Click
        ' SelectedCIDs is also passed by FleetSelClientsBut, SelVCCClientsBut and
        ' SelectedClientsBut, so all four client buttons read and fill the same list.
        DoPicklist(PickMode.PM_Clients, True, "", FormID, 0, "", 0, False, False, False, SelectedCIDs)
    End Sub

    Private Sub SelectClientCatsBut_Click(sender As Object, e As EventArgs) Handles SelectClientCatsBut.Click
        DoPicklist(PickMode.PM_ClientCats, True, "", FormID, 0, "", 0, False, False, False, SelectedCCats)
    End Sub

    Private Sub SelectSuppliersBut_Click(sender As Object, e As EventArgs) Handles SelectSuppliersBut.Click
        DoPicklist(PickMode.PM_Suppliers, True, "", FormID, 0, "", 0, False, False, False, SelectedSupIDs)
    End Sub

    Private Sub SelectLocationsBut_Click(sender As Object, e As EventArgs) Handles SelectLocationsBut.Click
        DoPicklist(PickMode.PM_Locations, True, "", FormID, 0, "", 0, False, False, False, SelectedLocIDs)
    End Sub

    Private Sub SelectPartsBut_Click(sender As Object, e As EventArgs) Handles SelectPartsBut.Click
        DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 0, False, False, False, SelectedPIDs)
    End Sub

    Private Sub SelectReceivedBut_Click(sender As Object, e As EventArgs) Handles SelectReceivedBut.Click
        Dim StartDate As Integer
        Dim EndDate As Integer
        ' RecStartDate and RecEndDate are read as integers at click time, so the date filter uses
        ' whatever the boxes hold when the button is pressed.
        StartDate = GetMyDateFromString(RecStartDate.Text)
        EndDate = GetMyDateFromString(RecEndDate.Text)
        ' A date that comes back as 0 is widened to the matching Unlimited bound. For example, if
        ' only the end date gives 0, the filter keeps the typed start date and runs up to
        ' UnlimitedEndDate.
        If StartDate = 0 Then StartDate = UnlimitedStartDate
        If EndDate = 0 Then EndDate = UnlimitedEndDate

        ' The bounds are joined into the condition text as plain integers, and both ends are
        ' inclusive.
        Dim extra = "(PODate >= " & StartDate & " AND PODate <= " & EndDate & ")"

        DoPicklist(PickMode.PM_Received, True, extra, FormID, 0, "", 0, False, False, False, SelectedRIDs)
    End Sub

    Private Sub ReceivedFilter_CheckedChanged(sender As Object, e As EventArgs) Handles ReceivedFilter.CheckedChanged
        Dim i As Control
        ' Each child of the Received container follows the check box, so unchecking ReceivedFilter
        ' disables the whole received-date section.
        For Each i In Received.Controls
            i.Enabled = ReceivedFilter.Checked
        Next
        ' If ReceivedFilter is itself a child of Received, the loop above disables it when it is
        ' unchecked. Turning it back on here keeps the user able to tick it again.
        ReceivedFilter.Enabled = True
    End Sub

    Private Sub BarcodeLabelA_CheckedChanged(sender As Object, e As EventArgs) Handles BarcodeLabelA.CheckedChanged
        CheckIsLabel()
    End Sub

    Private Sub BarcodeLabelB_CheckedChanged(sender As Object, e As EventArgs) Handles BarcodeLabelB.CheckedChanged
        CheckIsLabel()
    End Sub
    Private Sub BarcodeList_CheckedChanged(sender As Object, e As EventArgs) Handles BarcodeList.CheckedChanged
        CheckIsLabel()
    End Sub

    Private Sub CheckIsLabel()
        Dim IsLabel = False

        ' Only the two label options turn on the label controls. BarcodeList calls this method
        ' just to re-check the state, so switching to it disables them unless A or B is still
        ' checked.
        If BarcodeLabelA.Checked Or BarcodeLabelB.Checked Then
            IsLabel = True
        End If
        ' Only controls in the Barcode container whose tag string is exactly "Label" are changed,
        ' and all other controls there keep their state.
        For Each ctrl As Control In Barcode.Controls
            If GetControlTagString(ctrl) = "Label" Then
                ctrl.Enabled = IsLabel
            End If
        Next
    End Sub

    Private Sub SelectTaxCodesBut_Click(sender As Object, e As EventArgs) Handles SelectTaxCodesBut.Click
        DoPicklist(PickMode.PM_TaxCodes, True, "", FormID, 0, "", 0, False, False, False, SelectedTaxIDs)
    End Sub

    Private Sub SelectAccountsBut_Click(sender As Object, e As EventArgs) Handles SelectAccountsBut.Click
        DoPicklist(PickMode.PM_Accounts, True, "", FormID, 0, "", 0, False, False, False, SelectedAccIDs)
    End Sub

    Private Sub SelectTechsBut_Click(sender As Object, e As EventArgs) Handles SelectTechsBut.Click
        ' The technician picker fills the same SelectedEmpIDs list as SelectEmployeesBut. The only
        ' difference between them is the "IsTech = True" filter passed to DoPicklist.
        DoPicklist(PickMode.PM_Employees, True, "IsTech = True", FormID, 0, "", 0, False, False, False, SelectedEmpIDs)
    End Sub

    Private Sub FleetSelClientsBut_Click(sender As Object, e As EventArgs) Handles FleetSelClientsBut.Click
        DoPicklist(PickMode.PM_Clients, True, "", FormID, 0, "", 0, False, False, False, SelectedCIDs)
    End Sub
    Private Sub FleetSelVehiclesBut_Click(sender As Object, e As EventArgs) Handles FleetSelVehiclesBut.Click
        DoPicklist(PickMode.PM_Vehicles, True, "", FormID, 0, "", 0, False, False, False, SelectedVIDs)
    End Sub

    Private Sub ServiceStatus_Enter(sender As Object, e As EventArgs) Handles ServiceStatus.Enter

    End Sub

    Private Sub SelectServicesBut_Click(sender As Object, e As EventArgs) Handles SelectServicesBut.Click
        DoPicklist(PickMode.PM_Services, True, "", FormID, 0, "", 0, False, False, False, SelectedSerIDs)
    End Sub

    Private Sub SelectEmployeesBut_Click(sender As Object, e As EventArgs) Handles SelectEmployeesBut.Click
        DoPicklist(PickMode.PM_Employees, True, "", FormID, 0, "", 0, False, False, False, SelectedEmpIDs)
    End Sub

    Private Sub ChooseSpecificEmployeeBut_Click(sender As Object, e As EventArgs) Handles ChooseSpecificEmployeeBut.Click
        DoPicklist(PickMode.PM_Employees, False, "", FormID, GetInteger(SpecificEmployeeID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub OdometerRange_CheckedChanged(sender As Object, e As EventArgs) Handles OdometerRange.CheckedChanged
    End Sub


    Private Sub ChooseSpecificVehicleBut_Click(sender As Object, e As EventArgs) Handles ChooseSpecificVehicleBut.Click
        DoPicklist(PickMode.PM_Vehicles, False, "", FormID, GetInteger(SpecificVehicleID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub SelectPromotionsBut_Click(sender As Object, e As EventArgs) Handles SelectPromotionsBut.Click
        DoPicklist(PickMode.PM_Promotions, True, "", FormID, 0, "", 0, False, False, False, SelectedPromIDs)
    End Sub

    Private Sub SelVCCVehiclesBut_Click(sender As Object, e As EventArgs) Handles SelVCCVehiclesBut.Click
        ' SelectedVIDs is shared with FleetSelVehiclesBut, so a vehicle selection made here also
        ' shows up in the fleet options.
        DoPicklist(PickMode.PM_Vehicles, True, "", FormID, 0, "", 0, False, False, False, SelectedVIDs)
    End Sub

    Private Sub SelVCCClientsBut_Click(sender As Object, e As EventArgs) Handles SelVCCClientsBut.Click
        DoPicklist(PickMode.PM_Clients, True, "", FormID, 0, "", 0, False, False, False, SelectedCIDs)
    End Sub

    Private Sub SelVCCCatsBut_Click(sender As Object, e As EventArgs) Handles SelVCCCatsBut.Click
        ' SelVCCCatsBut, ClientCatsBut and SelectClientCatsBut all pass SelectedCCats, so all
        ' three buttons read and fill one client-category list.
        DoPicklist(PickMode.PM_ClientCats, True, "", FormID, 0, "", 0, False, False, False, SelectedCCats)
    End Sub

    Private Sub ClientCatsBut_Click(sender As Object, e As EventArgs) Handles ClientCatsBut.Click
        DoPicklist(PickMode.PM_ClientCats, True, "", FormID, 0, "", 0, False, False, False, SelectedCCats)
    End Sub

    Private Sub SelectSourcesBut_Click(sender As Object, e As EventArgs) Handles SelectSourcesBut.Click
        DoPicklist(PickMode.PM_Sources, True, "", FormID, 0, "", 0, False, False, False, SelectedSourceIDs)
    End Sub

    Private Sub SelectedClientsBut_Click(sender As Object, e As EventArgs) Handles SelectedClientsBut.Click
        DoPicklist(PickMode.PM_Clients, True, "", FormID, 0, "", 0, False, False, False, SelectedCIDs)
    End Sub

    Private Sub TechCostBut_Click(sender As Object, e As EventArgs) Handles TechCostBut.Click
        ' Opens TechCostForm through GoToUniqueForm, passing True and this form's FormID, instead
        ' of showing a picklist.
        GoToUniqueForm(GetType(TechCostForm), True, FormID)
    End Sub

End Class
