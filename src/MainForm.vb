' Declares the designer-managed part of the main window: a set of menu items and one button held
' as WithEvents fields, plus a few public and private state fields. Being Partial, these fields
' join the class's other declarations as a single type. WithEvents lets any method with a Handles
' clause naming one of these fields receive that control's events.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these items reachable from anywhere in the assembly. Assigning a WithEvents
    ''' field moves its Handles-bound handlers to the new item, so assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents ClockedestimatedTimeReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EfficiencyproductivityReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClientServiceHistoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VehicleServiceReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ServicesDuenoResponseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EstimationReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DemographicAnalysisToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoyaltyReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoyaltyStatementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RSAClientListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClientIntroReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MarketingResponseReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MyAutoConnectCommsReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FaultsListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WorkDoneListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CategoriesListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClientListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AccountListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SupplierListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ServiceListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OtherItemsToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents NewClientbookingFormToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EmployeeBarcodeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SMSLogToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoanCarReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BookingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BouncedEmailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RoadworthyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegisterOfCertificatesOfRoadworthinessToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LicensedVehicleTesterAuditsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IncomeExpensesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AYBManagementReportToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Button1 follows the same WithEvents rule as the menu items above, so any handler bound to it
    ''' follows the field's current value.
    ''' </summary>
    Friend WithEvents Button1 As Button
    Friend WithEvents ImportV3SettingsToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' String fields with no initializer start as Nothing, so any reader must allow for Nothing
    ''' until a value is assigned.
    ''' </summary>
    Public ClientOption As String
    Public VehicleOption As String
    ''' <summary>
    ''' An Integer field with no initializer starts at 0 until it is assigned.
    ''' </summary>
    Private EstimateClient As Integer
    ''' <summary>
    ''' The New initializer runs during construction, so the list starts empty rather than Nothing.
    ''' </summary>
    Private MyChecks As New List(Of MyCheckClass)

End Class
