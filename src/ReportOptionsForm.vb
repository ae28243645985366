' Collects the options for a report. MyEvent overrides the base form's hook: it takes a kind name
' and a value, and either replaces one of the selection sets or fills in one record's ID and
' description. The load handler sets up the date controls. OK runs the report only when
' CheckOptions passes. Both OK and Cancel call SaveOriginalValues before the form closes.
Imports System.Windows.Forms

Partial Public Class ReportOptionsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' The what string picks the branch and must match a Case exactly, including capitals and
    ''' spaces, such as "Client Categories" or "Tax codes". Any other value does nothing. id is late
    ''' bound: it is a single value for Employee, Client and Vehicle, and an indexable collection
    ''' with a count for the plural kinds.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            ' Each plural branch first clears its set with the matching Init call, so the new list
            ' replaces any earlier selection. With a count of 0 the loop body never runs and the
            ' set stays empty. With three items, indexes 0, 1 and 2 each go to SetSelectedJob.
            Case "Jobs"
                InitSelectedJobs()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedJob(id(index))
                Next
            Case "Categories"
                InitSelectedCategories()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedCategory(id(index))
                Next
            Case "Employee"
                ' Each singular branch converts id with GetInteger, shows the number, and shows
                ' beside it the name, company or rego looked up from that number.
                Dim employeeID As Integer = GetInteger(id)
                SpecificEmployeeID.Text = employeeID.ToString()
                SpecificEmployeeName.Text = GetEmployeeName(employeeID)
            Case "Employees"
                InitSelectedEmployees()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedEmployee(id(index))
                Next
            Case "Client"
                Dim clientID As Integer = GetInteger(id)
                SpecificClientID.Text = clientID.ToString()
                SpecificClientCompany.Text = GetClient(clientID)
            Case "Clients"
                InitSelectedClients()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedClient(id(index))
                Next
            Case "Vehicle"
                Dim vehicleID As Integer = GetInteger(id)
                SpecificVehicleID.Text = vehicleID.ToString()
                SpecificVehicleRego.Text = GetVehicleRego(vehicleID)
            Case "Vehicles"
                InitSelectedVehicles()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedVehicle(id(index))
                Next
            Case "Client Categories"
                InitSelectedClientCats()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedClientCat(id(index))
                Next
            Case "Suppliers"
                InitSelectedSuppliers()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedSupplier(id(index))
                Next
            Case "Parts"
                InitSelectedParts()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedPart(id(index))
                Next
            Case "Receiveds"
                InitSelectedReceiveds()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedReceived(id(index))
                Next
            Case "Tax codes"
                InitSelectedTaxCodes()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedTaxCode(id(index))
                Next
            Case "Accounts"
                InitSelectedAccounts()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedAccount(id(index))
                Next
            Case "Promotions"
                InitSelectedPromotions()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedPromotion(id(index))
                Next
            Case "Services"
                InitSelectedServices()
                Dim index As Integer
                For index = 0 To id.count - 1
                    SetSelectedService(id(index))
                Next
        End Select
    End Sub

    Private Sub ReportOptionsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The date combos are loaded twice, the second time with True and the "Rec" prefix, so two
        ' separate sets of date controls are prepared.
        MyDateComboLoad(Me, False, "")
        MyDateComboLoad(Me, True, "Rec")
        ' Each call pairs a date text box with the change button named after it.
        DateBoxActivate(Me, "TheDate", "ChangeTheDateBut")
        DateBoxActivate(Me, "HistoricalDate", "ChangeHistoricalDateBut")
        SupplierInvoicesSortBy.Text = "Sort by date"
        ' The "/" in a custom format is the current culture's date separator, so the text is day,
        ' month and two-digit year in that separator. A date that GetReportCriteria gave (its
        ' SingleDateString, set before the form is shown) is kept.
        If TheDate.Text = "" Then TheDate.Text = Date.Now.ToString("dd/MM/yy")
    End Sub

    ''' <summary>
    ''' SaveOriginalValues runs on cancel as well as on OK, before the form closes.
    ''' </summary>
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        SaveOriginalValues()
        Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' When CheckOptions returns False nothing else happens, and the form stays open for
        ' corrections.
        If CheckOptions() Then
            ' The form is disabled while ContinueReport runs, so OK cannot be clicked again and
            ' the options cannot be edited until the report returns.
            Enabled = False
            ContinueReport(ReportTitle)
            SaveOriginalValues()
            ' Enabled again first: a disabled form does not close under Mono.
            Enabled = True
            Close()
        End If
    End Sub

End Class
