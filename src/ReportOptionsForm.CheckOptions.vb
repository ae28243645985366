' Checks the report options form and copies each visible option group into report criteria before
' a report runs. CheckOptions walks the groups in a fixed order. For each visible group it does
' one or more of these: toggles flags keyed by control names, writes named numeric values with
' SetSpecialReportCriteria, or resets and checks selection lists that are filled elsewhere on the
' form. The first failed check shows a message and returns False, and whatever earlier groups
' already set stays in place. Hidden groups are skipped, so their criteria are not touched.
' Several groups share the client, vehicle, client category and employee lists, so later groups
' act on what earlier ones left.
Imports Automation.Glob

Partial Public Class ReportOptionsForm
    Inherits MyBaseFormClass

#Region "Options"

    '*****************************************
    ' check options prior to running the report
    '*****************************************
    Private Function CheckOptions() As Boolean

        '***** date range *****

        ' if date range displayed
        If DateRange.Visible Then

            ' get start date
            Dim sdate As Integer
            ' An empty start box is not an error: it falls back to UnlimitedStartDate. Only text
            ' that is present but makes GetMyDateFromString return 0 is rejected below.
            If StartDate.Text = "" Then
                sdate = UnlimitedStartDate
            Else
                sdate = GetMyDateFromString(StartDate.Text)
            End If

            ' get end date
            Dim edate As Integer
            ' The end date follows the same rule. For example, a blank start with an end entered
            ' gives a range that is open at the start and closed at the entered end.
            If EndDate.Text = "" Then
                edate = UnlimitedEndDate
            Else
                edate = GetMyDateFromString(EndDate.Text)
            End If

            ' if invalid start-end date
            If sdate = 0 Or edate = 0 Then
                ' Either bad date stops the run before SetReportDateRange is called, so no range
                ' is set from this group on failure.
                Call MyMsgBox("Invalid start and/or end date.", "Automation", False, "")
                Return False
            Else
                ' set date range
                Call SetReportDateRange(sdate, edate)
            End If

        End If

        ' if single date displayed
        If SingleDate.Visible Then

            ' get date
            If GetMyDateFromString(TheDate.Text) = 0 Then
                ' Unlike the range, a blank single date gets no default; the text must parse to a
                ' non-zero date. The same text is parsed again below to give equal start and end
                ' dates.
                Call MyMsgBox("Invalid date.", "Automation", False, "")
                Return False
            Else
                ' set date range
                Call SetReportDateRange(GetMyDateFromString(TheDate.Text), GetMyDateFromString(TheDate.Text))
            End If

        End If

        '***** aging formula selection *****

        ' if data group visible
        If AgingFormula.Visible Then
            ' Every radio button in the group, checked or not, is passed to ToggleReportCriteria
            ' under its control Name. Each option's flag therefore follows its own checked state,
            ' and renaming a control changes the criteria key.
            For Each ctrl As Control In AgingFormula.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
        End If

        '***** accounting methods selection *****

        ' if data group visible
        If MyAC.Visible Then
            ' Same pattern as the aging group. Only direct children of MyAC are visited, so a
            ' radio button nested inside another container in this group is not read.
            For Each ctrl As Control In MyAC.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
        End If

        '***** hours *****

        ' if data group visible
        If Hours.Visible Then
            ' Hours options become flags named after each radio button.
            For Each ctrl As Control In Hours.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
        End If

        '***** basis *****

        ' if data group visible
        If Basis.Visible Then
            ' Basis radio buttons are handled the same way, one flag per button name.
            For Each ctrl As Control In Basis.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
        End If

        '***** detail *****

        ' if data group visible
        If Detail.Visible Then
            ' Detail level options are passed on by control Name as above.
            For Each ctrl As Control In Detail.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
        End If

        '***** reconciled *****

        ' if data group visible
        If Reconciled.Visible Then
            ' Reconciled choices become flags keyed by each radio button's Name.
            For Each ctrl As Control In Reconciled.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
        End If

        '***** part or job invoice *****

        ' if data group visible
        If JobPart.Visible Then
            ' The part or job choice is stored as flags, one per radio button.
            For Each ctrl As Control In JobPart.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
        End If

        '***** jobs *****

        ' if data group visible
        If Jobs.Visible Then
            ' Jobs radio options follow the same toggle pattern.
            For Each ctrl As Control In Jobs.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
        End If

        '***** invoice grouping *****

        ' if data group visible
        If InvoiceGrouping.Visible Then
            For Each ctrl As Control In InvoiceGrouping.Controls
                ' Only CheckBox controls are read here. Each ticked box is its own flag, so
                ' several groupings can be on at once.
                If TypeOf ctrl Is CheckBox Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, CheckBox).Checked)
                End If
            Next
        End If

        '***** rsa selection *****

        ' if data group visible
        If RSA.Visible Then
            ' The check after this loop reads the flags the loop just set, so it must stay after
            ' it. RSACurrent and RSAExpired must match the check boxes' Names, and with both
            ' unticked the report is refused.
            For Each ctrl As Control In RSA.Controls
                If TypeOf ctrl Is CheckBox Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, CheckBox).Checked)
                End If
            Next
            ' if neither side chosen
            If Not HaveReportCriteria("RSACurrent") And Not HaveReportCriteria("RSAExpired") Then
                Call MyMsgBox("You must select some RSA clients to include.", "Automation", False, "")
                Return False
            End If
        End If

        '***** specific client *****

        ' if data group visible
        If SpecificClient.Visible Then
            ' make sure we have a client
            If Not ValidID(SpecificClientID.Text) Then
                ' ValidID decides from the text in the ID box alone; on failure no client
                ' selection is made.
                Call MyMsgBox("You have not chosen a client.", "Automation", False, "")
                Return False
            Else
                ' set client criteria
                Call InitSelectedClients()
                ' InitSelectedClients runs first, so any earlier pick is reset before this one
                ' client is set. Later in this function, the Clients, ClientCategories, Fleet and
                ' VehicleClientCategories groups also work on SelectedCIDs when visible.
                Call SetSelectedClient(GetInteger(SpecificClientID.Text))
            End If
        End If

        '***** specific vehicle *****

        ' if data group visible
        If SpecificVehicle.Visible Then
            ' make sure we have a vehicle
            If Not ValidID(SpecificVehicleID.Text) Then
                Call MyMsgBox("You have not chosen a vehicle.", "Automation", False, "")
                Return False
            Else
                ' set vehicle criteria
                Call InitSelectedVehicles()
                ' The vehicle selection is reset before the single chosen ID, converted by
                ' GetInteger, is set.
                Call SetSelectedVehicle(GetInteger(SpecificVehicleID.Text))
            End If
        End If

        '***** specific employee *****

        ' if data group visible
        If SpecificEmployee.Visible Then
            ' make sure we have a employee
            If Not ValidID(SpecificEmployeeID.Text) Then
                Call MyMsgBox("You have not chosen an employee.", "Automation", False, "")
                Return False
            Else
                ' set employee criteria
                Call InitSelectedEmployees()
                ' InitSelectedEmployees is also called by the Technicians and Employees groups
                ' below when their All box is ticked. Those groups run after this one.
                Call SetSelectedEmployee(GetInteger(SpecificEmployeeID.Text))
            End If
        End If

        '***** sales invoice detail *****

        ' if data group visible
        If SalesDetailInvoice.Visible Then
            ' toggles
            For Each ctrl As Control In SalesDetailInvoice.Controls
                ' Radio options in the sales detail group become flags by control Name before the
                ' jobs check below.
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
            ' selected jobs
            If SalesDetailInvoiceJobs.Checked AndAlso SelectedJIDs.Count = 0 Then
                ' When the jobs option is chosen, the job IDs must already be in SelectedJIDs.
                ' They are not collected here, so an empty list stops the run.
                Call MyMsgBox("You have not selected any jobs.", "Automation", False, "")
                Return False
            End If
        End If

        '***** part or vehicle types *****

        ' if data group visible
        If Types.Visible Then
            ' The part type list is reset, then one fixed type name is set for each ticked box. If
            ' no box is ticked and SelectedPartTypes stays empty, the count check below refuses
            ' the report.
            InitSelectedPartTypes()
            If TypeCatalog.Checked Then SetSelectedPartType("Catalog")
            If TypeInventory.Checked Then SetSelectedPartType("Inventory")
            If TypeBuyIns.Checked Then SetSelectedPartType("Buy-In")
            If TypeOther.Checked Then SetSelectedPartType("Other")
            If TypeRebuild.Checked Then SetSelectedPartType("Rebuild")
            If TypeServices.Checked Then SetSelectedPartType("Service")
            If SelectedPartTypes.Count = 0 Then
                Call MyMsgBox("You have not selected any types.", "Automation", False, "")
                Return False
            End If
        End If

        '***** categories *****

        ' if data group visible
        If Categories.Visible Then
            ' categories
            If CategoriesAll.Checked Then
                ' With All ticked, the category selection is reset rather than filled, and no
                ' count check runs.
                Call InitSelectedCategories()
            Else
                ' Otherwise, the IDs picked elsewhere on the form must already be in
                ' SelectedCatIDs; an empty list fails.
                If SelectedCatIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any categories.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** locations *****

        ' if data group visible
        If Locations.Visible Then
            ' locations
            If LocationsAll.Checked Then
                ' All locations resets the location selection; no count check is made.
                Call InitSelectedLocations()
            Else
                ' Individual locations must already be in SelectedLocIDs.
                If SelectedLocIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any locations.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** parts *****

        ' if data group visible
        If Parts.Visible Then
            ' parts
            If PartsAll.Checked Then
                ' All parts resets the part selection.
                Call InitSelectedParts()
            Else
                ' Individual parts must already be in SelectedPIDs, or the report is refused.
                If SelectedPIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any parts.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** received inventory *****

        ' if data group visible
        If Received.Visible Then

            ' received filter/date range
            If ReceivedFilter.Checked Then

                ' dates
                Dim recsdate As Integer = GetMyDateFromString(RecStartDate.Text)
                ' Unlike the main date range, a received date for which GetMyDateFromString
                ' returns 0 is not rejected but widened. For example, a valid start with an
                ' unreadable end becomes start through UnlimitedEndDate.
                Dim recedate As Integer = GetMyDateFromString(RecEndDate.Text)
                If recsdate = 0 Then recsdate = UnlimitedStartDate
                If recedate = 0 Then recedate = UnlimitedEndDate

                ' set report criteria
                Call SetReportCriteria("Received")
                ' The received bounds are stored as the special values RSD and RED, next to the
                ' Received flag.
                Call SetSpecialReportCriteria("RSD", recsdate)
                Call SetSpecialReportCriteria("RED", recedate)

                ' selected received
                If ReceivedAll.Checked Then
                    ' Receiving all items resets the received selection and skips the count check.
                    Call InitSelectedReceiveds()
                Else
                    ' When specific items are wanted, their IDs must already be in SelectedRIDs.
                    If SelectedRIDs.Count = 0 Then
                        Call MyMsgBox("You have not selected any received inventory.", "Automation", False, "")
                        Return False
                    End If
                End If

            Else

                ' remove selected received
                Call RemoveReportCriteria("Received")
                ' With the filter off, the Received flag is removed and the received selection is
                ' reset. Any RSD and RED values set earlier are left as they are.
                Call InitSelectedReceiveds()

            End If

        End If

        '***** client category *****

        ' if data group visible
        If ClientCategories.Visible Then

            ' set client categories group
            If ClientCatAllClient.Checked Then
                ' Each ticked option sets SelectedCGroup and clears the list the other mode uses.
                ' The four checks are separate Ifs, so if none is ticked, SelectedCGroup keeps its
                ' previous value.
                SelectedCGroup = "Client"
                SelectedCIDs.Clear()
                SelectedCCats.Clear()
            End If
            If ClientCatAllCat.Checked Then
                SelectedCGroup = "Category"
                SelectedCIDs.Clear()
                SelectedCCats.Clear()
            End If
            ' Selected-clients mode keeps SelectedCIDs as filled elsewhere, empties only the
            ' category list, and needs at least one client.
            If ClientCatSelClient.Checked Then
                SelectedCGroup = "Client"
                SelectedCCats.Clear()
                If SelectedCIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any clients.", "Automation", False, "")
                    Return False
                End If
            End If
            ' Selected-categories mode keeps SelectedCCats, empties SelectedCIDs, and needs at
            ' least one category.
            If ClientCatSelCat.Checked Then
                SelectedCGroup = "Category"
                SelectedCIDs.Clear()
                If SelectedCCats.Count = 0 Then
                    Call MyMsgBox("You have not selected any client categories.", "Automation", False, "")
                    Return False
                End If
            End If

        End If

        '***** suppliers *****

        ' if data group visible
        If Suppliers.Visible Then
            ' suppliers
            If SuppliersAll.Checked Then
                ' All suppliers resets the supplier selection.
                Call InitSelectedSuppliers()
            Else
                ' Individual suppliers must already be in SelectedSupIDs.
                If SelectedSupIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any suppliers.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** clients *****

        ' if data group visible
        If Clients.Visible Then
            ' clients
            If ClientsAll.Checked Then
                ' ClientsAll resets the client selection. When the SpecificClient group is also
                ' visible, this runs after it and acts on the single client set there.
                Call InitSelectedClients()
            Else
                If SelectedCIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any clients.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** p/o types *****

        ' if data group visible
        If POTypes.Visible Then
            ' The purchasing type list is reset, then B, C or P is set for each ticked box. If
            ' none is ticked, the list is empty and the count check fails.
            InitSelectedPOTypes()
            If POTypeBills.Checked Then SetSelectedPOType("B")
            If POTypeCredits.Checked Then SetSelectedPOType("C")
            If POTypePOs.Checked Then SetSelectedPOType("P")
            If SelectedPOTypes.Count = 0 Then
                Call MyMsgBox("You have not selected any purchasing types.", "Automation", False, "")
                Return False
            End If
        End If

        '***** stock types *****

        ' if data group visible
        If StockTypes.Visible Then
            ' Stock types follow the same reset-then-add pattern with six named types, and at
            ' least one must end up selected.
            InitSelectedStockTypes()
            If STPositive.Checked Then SetSelectedStockType("Positive")
            If STZero.Checked Then SetSelectedStockType("Zero")
            If STNegative.Checked Then SetSelectedStockType("Negative")
            If STBuyIn.Checked Then SetSelectedStockType("Buy-In")
            If STRebuild.Checked Then SetSelectedStockType("Rebuild")
            If STHidden.Checked Then SetSelectedStockType("Hidden")
            If SelectedStockTypes.Count = 0 Then
                Call MyMsgBox("You have not selected any stock types.", "Automation", False, "")
                Return False
            End If
        End If

        '***** current-historical date *****

        ' if date group visible
        If CurrentHistorical.Visible Then

            ' if current date
            If CHCurrent.Checked Then
                ' set report criteria
                Call SetReportCriteria("Current")
                ' Current and Historical are kept exclusive by setting one flag and removing the
                ' other.
                Call RemoveReportCriteria("Historical")
                ' Because this group runs after the date groups above, choosing current replaces
                ' any range they set with today as both start and end.
                Call SetReportDateRange(GetMyDateFromDate(Now), GetMyDateFromDate(Now))
            End If

            ' if historical date
            If CHHistorical.Checked Then
                ' set report criteria
                Call SetReportCriteria("Historical")
                ' The historical branch mirrors the current one, with the flags swapped.
                Call RemoveReportCriteria("Current")
                ' get & set date
                If GetMyDateFromString(HistoricalDate.Text) = 0 Then
                    ' The historical date must parse to a non-zero date. The Historical flag is
                    ' already set when this message shows.
                    Call MyMsgBox("You must enter a valid historical date.", "Automation", False, "")
                    Return False
                End If
                ' A single historical day is stored as a range with equal start and end.
                Call SetReportDateRange(GetMyDateFromString(HistoricalDate.Text), GetMyDateFromString(HistoricalDate.Text))
            End If

        End If

        '***** consignments *****

        ' if data group visible
        If Consignment.Visible Then
            ' Consignment options are check boxes, each becoming its own flag.
            For Each ctrl As Control In Consignment.Controls
                If TypeOf ctrl Is CheckBox Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, CheckBox).Checked)
                End If
            Next
        End If

        '***** employee type options *****

        ' if data group visible
        If EmployeeTypes.Visible Then
            ' This group mixes control types: both radio buttons and check boxes become flags
            ' keyed by control Name.
            For Each ctrl As Control In EmployeeTypes.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
                ' A check box in the group is handled after the radio test; a control is only ever
                ' one of the two types.
                If TypeOf ctrl Is CheckBox Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, CheckBox).Checked)
                End If
            Next
        End If

        '***** account options *****

        ' if data group visible
        If AccountOptions.Visible Then
            ' Account options are independent check box flags.
            For Each ctrl As Control In AccountOptions.Controls
                If TypeOf ctrl Is CheckBox Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, CheckBox).Checked)
                End If
            Next
        End If

        '***** barcode *****

        ' if data group visible
        If Barcode.Visible Then

            ' toggles
            For Each ctrl As Control In Barcode.Controls
                ' The barcode layout radio buttons become flags before the numeric fields are
                ' read.
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next

            ' quantity
            Dim quantity As Integer = GetInteger(BarcodeQuantity.Text)
            ' An out-of-range quantity is replaced, not rejected: 0 or 60 becomes 1, while 25 is
            ' kept.
            If quantity < 1 Or quantity > 50 Then quantity = 1
            Call SetSpecialReportCriteria("BarcodeQuantity", quantity)

            ' start row
            Dim startrow As Integer = GetInteger(BarcodeStartRow.Text)
            ' The start row is limited to 1 through 11 in the same way, so 12 becomes 1 and 5
            ' stays 5.
            If startrow < 1 Or startrow > 11 Then startrow = 1
            Call SetSpecialReportCriteria("BarcodeStartRow", startrow)

        End If

        '***** incentive *****

        ' if data group visible
        If Incentive.Visible Then

            ' point value
            Dim pointvalue As Integer = GetInteger(IncentivePoint.Text)
            ' Only zero is refused; a negative point value passes and is stored as entered.
            If pointvalue = 0 Then
                Call MyMsgBox("Invalid incentive point.", "Automation", False, "")
                Return False
            Else
                Call SetSpecialReportCriteria("IncentivePoint", pointvalue)
            End If

            ' incentive value
            pointvalue = GetInteger(IncentiveValue.Text)
            ' The same variable is reused for the incentive value, with the same zero-only check.
            If pointvalue = 0 Then
                Call MyMsgBox("Invalid incentive value.", "Automation", False, "")
                Return False
            Else
                Call SetSpecialReportCriteria("IncentiveValue", pointvalue)
            End If

        End If

        '***** purchasing exception *****

        ' if data group visible
        If Exception.Visible Then

            ' below
            Dim value As Integer = GetInteger(ExceptionBelow.Text)
            ' A zero lower limit is replaced by -55555 rather than refused. For example, 0 below
            ' and 20 above stores -55555 and 20.
            If value = 0 Then value = -55555
            Call SetSpecialReportCriteria("ExceptionBelow", value)

            ' above
            value = GetInteger(ExceptionAbove.Text)
            ' A zero upper limit is replaced by 55555 in the same way.
            If value = 0 Then value = 55555
            Call SetSpecialReportCriteria("ExceptionAbove", value)

        End If

        '***** supplier invoices *****

        ' if data group visible
        If SupplierInvoices.Visible Then
            ' toggles
            For Each ctrl As Control In SupplierInvoices.Controls
                ' After this loop, the unallocated box and the sort choice are set under fixed key
                ' names rather than control Names. The sort flag is true only when the SortBy text
                ' is exactly "Sort by date", so any other item or edited text turns it off.
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
            ' unallocated option
            Call ToggleReportCriteria("SupplierInvoicesUnalloc", SupplierInvoicesUnalloc.Checked)
            ' sort by
            Call ToggleReportCriteria("SupplierInvoicesSortByDate", SupplierInvoicesSortBy.Text = "Sort by date")
        End If

        '***** sub accounts *****

        ' if data group visible
        If SubAccounts.Visible Then
            ' Sub account options are check box flags keyed by control Name.
            For Each ctrl As Control In SubAccounts.Controls
                If TypeOf ctrl Is CheckBox Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, CheckBox).Checked)
                End If
            Next
        End If

        '***** tax codes *****

        ' if data group visible
        If TaxCodes.Visible Then
            ' tax codes
            If TaxCodesAll.Checked Then
                ' All tax codes resets the tax selection.
                Call InitSelectedTaxCodes()
            Else
                ' Individual tax codes must already be in SelectedTaxIDs.
                If SelectedTaxIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any tax codes.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** accounts *****

        ' if data group visible
        If Accounts.Visible Then
            ' accounts
            If AccountsAll.Checked Then
                ' All accounts resets the account selection.
                Call InitSelectedAccounts()
            Else
                ' Individual accounts must already be in SelectedAccIDs.
                If SelectedAccIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any accounts.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** promotions *****

        ' if data group visible
        If Promotions.Visible Then
            ' promotions
            If PromotionsAll.Checked Then
                ' All promotions resets the promotion selection.
                Call InitSelectedPromotions()
            Else
                ' Individual promotions must already be in SelectedPromIDs.
                If SelectedPromIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any promotions.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** sources *****

        ' if data group visible
        If Sources.Visible Then
            ' sources
            If SourcesAll.Checked Then
                ' All sources resets the source selection.
                Call InitSelectedSources()
            Else
                ' Individual sources must already be in SelectedSourceIDs.
                If SelectedSourceIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any sources.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** services *****

        ' if data group visible
        If Services.Visible Then
            ' services
            If ServicesAll.Checked Then
                ' All services resets the service selection.
                Call InitSelectedServices()
            Else
                ' Individual services must already be in SelectedSerIDs.
                If SelectedSerIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any services.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** transaction types *****

        ' if data group visible
        If TransTypes.Visible Then
            ' initialize
            Call InitSelectedTransTypes()
            ' for each type
            For Each ctrl As Control In TransTypes.Controls
                ' Each ticked box adds GetInteger of its Tag, so the Tag, not the Name, carries
                ' the transaction type number. No count check follows, so with nothing ticked the
                ' report runs with the reset list.
                If TypeOf ctrl Is CheckBox AndAlso CType(ctrl, CheckBox).Checked Then
                    Call SetSelectedTransType(GetInteger(ctrl.Tag))
                End If
            Next
        End If

        '***** technicians *****

        ' if data group visible
        If Technicians.Visible Then
            ' employees
            If TechsAll.Checked Then
                ' Technicians, Employees and SpecificEmployee all share SelectedEmpIDs and
                ' InitSelectedEmployees. A reset here applies on top of what an earlier visible
                ' group set.
                Call InitSelectedEmployees()
            Else
                If SelectedEmpIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any techs.", "Automation", False, "")
                    Return False
                End If
            End If
            ' include hidden
            ToggleReportCriteria(TechsHidden.Name, TechsHidden.Checked)
        End If

        '***** employees *****

        ' if data group visible
        If Employees.Visible Then
            ' employees
            If EmployeesAll.Checked Then
                ' Same employee list and reset as the Technicians group just above.
                Call InitSelectedEmployees()
            Else
                If SelectedEmpIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any employees.", "Automation", False, "")
                    Return False
                End If
            End If
            ' include hidden
            ToggleReportCriteria(EmployeesHidden.Name, EmployeesHidden.Checked)
        End If

        '***** odometer *****

        ' if data group visible
        If Odometer.Visible Then

            ' toggles
            For Each ctrl As Control In Odometer.Controls
                ' Odometer radio options become flags before the distance bounds are read.
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next

            ' from-to
            Dim odofrom As Integer = GetInteger(OdometerFrom.Text)
            Dim odoto As Integer = GetInteger(OdometerTo.Text)
            ' Only the upper bound gets a default: a zero To becomes 55000000 while a zero From
            ' stays 0. From 1000 with To 0 therefore stores 1000 and 55000000.
            If odoto = 0 Then odoto = 55000000
            Call SetSpecialReportCriteria("OdometerFrom", odofrom)
            Call SetSpecialReportCriteria("OdometerTo", odoto)

            ' service status
            If ServiceStatus.Visible Then
                ' Service status is checked only when the Odometer group is also visible, because
                ' this block sits inside it. The list is reset, then one status is set per ticked
                ' box, and at least one must end up selected.
                InitSelectedSSs()
                If ServiceStatusNo.Checked Then SetSelectedSSs("No status")
                If ServiceStatusSkipped.Checked Then SetSelectedSSs("Skipped")
                If ServiceStatusDue.Checked Then SetSelectedSSs("Due")
                If ServiceStatusBooked.Checked Then SetSelectedSSs("Booked")
                If ServiceStatusEst.Checked Then SetSelectedSSs("Estimate")
                If ServiceStatusWIP.Checked Then SetSelectedSSs("WIP")
                If ServiceStatusComp.Checked Then SetSelectedSSs("Completed")
                If SelectedSSs.Count = 0 Then
                    Call MyMsgBox("You have not selected any service statuses.", "Automation", False, "")
                    Return False
                End If
            End If

        End If

        '***** fleet *****

        ' if data group visible
        If Fleet.Visible Then
            ' clients
            If FleetAll.Checked Then
                ' All fleet clears both client and vehicle selections, so neither narrows the
                ' report.
                SelectedCIDs.Clear()
                SelectedVIDs.Clear()
            End If
            ' Selected-clients mode drops any vehicle picks and needs at least one client.
            If FleetSelClients.Checked Then
                SelectedVIDs.Clear()
                If SelectedCIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any clients.", "Automation", False, "")
                    Return False
                End If
            End If
            ' Selected-vehicles mode drops any client picks and needs at least one vehicle.
            If FleetSelVehicles.Checked Then
                SelectedCIDs.Clear()
                If SelectedVIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any vehicles.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** vehicle client category *****

        ' if data group visible
        If VehicleClientCategories.Visible Then
            ' clients
            If VCCAll.Checked Then
                ' All mode empties the vehicle, client and category lists together.
                SelectedVIDs.Clear()
                SelectedCIDs.Clear()
                SelectedCCats.Clear()
            End If
            ' Vehicle mode keeps only SelectedVIDs, which must not be empty.
            If VCCVehicles.Checked Then
                SelectedCIDs.Clear()
                SelectedCCats.Clear()
                If SelectedVIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any vehicles.", "Automation", False, "")
                    Return False
                End If
            End If
            ' Client mode keeps only SelectedCIDs, which must not be empty.
            If VCCClients.Checked Then
                SelectedVIDs.Clear()
                SelectedCCats.Clear()
                If SelectedCIDs.Count = 0 Then
                    Call MyMsgBox("You have not selected any clients.", "Automation", False, "")
                    Return False
                End If
            End If
            ' Category mode keeps only SelectedCCats, which must not be empty.
            If VCCCats.Checked Then
                SelectedVIDs.Clear()
                SelectedCIDs.Clear()
                If SelectedCCats.Count = 0 Then
                    Call MyMsgBox("You have not selected any client categories.", "Automation", False, "")
                    Return False
                End If
            End If
            ' other options
            ToggleReportCriteria(VCCIncludeTax.Name, VCCIncludeTax.Checked)
            ' These two flags are set after the mode checks, so a failed check leaves them
            ' unchanged.
            ToggleReportCriteria(VCCGroupByClient.Name, VCCGroupByClient.Checked)
        End If

        '***** client categories *****

        ' if data group visible
        If ClientCats.Visible Then
            ' clients
            If ClientCatsAll.Checked Then
                ' All client categories resets the category selection and skips the count check.
                Call InitSelectedClientCats()
            Else
                ' SelectedCCats is the list ClientCatsBut fills and the client list reads.
                If SelectedCCats.Count = 0 Then
                    Call MyMsgBox("You have not selected any client categories.", "Automation", False, "")
                    Return False
                End If
            End If
        End If

        '***** sort options *****

        ' if data group visible
        If SortOpt.Visible Then
            ' Each sort radio button becomes a flag, so only the checked one ends up true.
            For Each ctrl As Control In SortOpt.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' toggle report criteria
                    Call ToggleReportCriteria(ctrl.Name, CType(ctrl, RadioButton).Checked)
                End If
            Next
        End If

        '***** top N *****

        ' if data group visible
        If TopN.Visible Then
            ' Unlike the barcode fields, an out-of-range top count is refused rather than clamped:
            ' 0 or 150 shows the message, while 10 is stored as TopN.
            Dim number As Integer = GetInteger(TopNumber.Text)
            If number < 1 Or number > 100 Then
                Call MyMsgBox("You must enter a number between 1 and 100.", "Automation", False, "")
                Return False
            Else
                Call SetSpecialReportCriteria("TopN", number)
            End If
        End If

        ' Reached only when no visible group failed; by this point, every visible group has
        ' written its criteria.
        Return True

    End Function

#End Region

End Class
