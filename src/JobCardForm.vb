Imports System.Net.Mail
Imports TenTec.Windows.iGridLib
Imports Stimulsoft.Report
Imports System.Drawing.Printing
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports Syncfusion.Windows.Forms.Tools

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class JobCardForm : Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Make As System.Windows.Forms.Label
    Friend WithEvents Registration As System.Windows.Forms.Label
    Friend WithEvents RegState As System.Windows.Forms.Label
    Friend WithEvents KeyTag As System.Windows.Forms.Label
    Friend WithEvents RSAToDate As System.Windows.Forms.Label
    Friend WithEvents RSAFromDate As System.Windows.Forms.Label
    Friend WithEvents FleetNo As System.Windows.Forms.Label
    Friend WithEvents NextServiceOdo As System.Windows.Forms.Label
    Friend WithEvents NextServiceDate As System.Windows.Forms.Label
    Friend WithEvents NextServiceType As System.Windows.Forms.Label
    Friend WithEvents LoyaltyPoints As System.Windows.Forms.Label
    Friend WithEvents LoyaltyStarted As System.Windows.Forms.Label
    Friend WithEvents IgnitionKey As System.Windows.Forms.Label
    Friend WithEvents PersonID As System.Windows.Forms.Label
    Friend WithEvents PostCode As System.Windows.Forms.Label
    Friend WithEvents State As System.Windows.Forms.Label
    Friend WithEvents Suburb As System.Windows.Forms.Label
    Friend WithEvents Address As System.Windows.Forms.Label
    Friend WithEvents Email As System.Windows.Forms.Label
    Friend WithEvents Mobile As System.Windows.Forms.Label
    Friend WithEvents HomePhone As System.Windows.Forms.Label
    Friend WithEvents WorkPhone As System.Windows.Forms.Label
    Friend WithEvents ClientCompany As System.Windows.Forms.Label
    Friend WithEvents ClientDiscountLabourNote As System.Windows.Forms.Label
    Friend WithEvents ClientDiscountPartsNote As System.Windows.Forms.Label
    Friend WithEvents ImportBut As System.Windows.Forms.Button
    Friend WithEvents IsNew As System.Windows.Forms.CheckBox
    Friend WithEvents TransactionID As System.Windows.Forms.Label
    Friend WithEvents LastRemind As System.Windows.Forms.Label
    Friend WithEvents CreditMemoLabel As System.Windows.Forms.Label
    Friend WithEvents StartDate As System.Windows.Forms.Label
    Friend WithEvents Username As System.Windows.Forms.Label
    Friend WithEvents MakeModelID As System.Windows.Forms.Label
    Friend WithEvents FirstName As System.Windows.Forms.Label
    Friend WithEvents IsAuto As System.Windows.Forms.CheckBox
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents SummaryPanel As System.Windows.Forms.Panel
    Friend WithEvents WidthLabel As System.Windows.Forms.Label
    Friend WithEvents IGrid1DefaultCellStyle1 As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle1 As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle

    ''' <summary>
    ''' Const is implicitly Shared, so other code reads this as JobCardForm.SidPidNotFound without
    ''' needing an instance.
    ''' </summary>
    Public Const SidPidNotFound As Integer = -1
    Private JCLayout As String
    ''' <summary>
    ''' It starts False, so the first grid operation is never blocked. If it is not set back to
    ''' False after a failure, every later grid operation stays blocked.
    ''' </summary>
    Private GridBusy As Boolean 'So only 1 statement can run on the grid at once
    Private InspectionUpdated As Boolean
    Private CheckingOdo As Boolean 'Used to make sure odo is checked only once for flag even though text could change without going to leave.
    Private JustCheckedOdo As Boolean 'Used to combat user moving back from Next Page so the odo working reports is asked every time
    Private ff, fg, fh, fi, fj, fk, fl, fm, fn, gl As Boolean 'Re-entrancy guards of the handlers
    Private JustDoingJCLabour, JustDoingJCMyAC, JustDoingJCNote, JustDoingJCFiles, JustDoingJCSave, JustDoingDoSaveJob, JustDoingJCOK,
        JustDoingJCClient, JustDoingJCPaste, JustDoingJCPrint, JustDoingJCPrint2, JustDoingJCReopen, JustDoingJCRept, JustDoingJCSMS,
        JustDoingJCVehicle, JustDoingJCOrder, JustDoingJCRemove, JustDoneJobPics As Boolean
    ''' <summary>
    ''' CurrentSID starts at 0, not SidPidNotFound, because Integer fields default to zero. A test
    ''' against the constant only catches values that were explicitly assigned it.
    ''' </summary>
    Public CurrentSID As Integer
    Private CR As Integer
    Private CC As Integer
    Private DRID As Integer
    Public CantSetup As Boolean
    Private DCMemNum As String
    Public NavigatorLinking As Boolean
    Public EzyLinking As Boolean
    Private LaunchMode As Integer 'Set to the font user clicked on. and 99 for read only for posted jobs. All Svc grids look at this so become RO
    Private SI_InspectionID As Integer
    Private SI_NavInspectionID As Integer
    ''' <summary>
    ''' Decimal keeps money sums exact. For example 0.10 plus 0.20 gives 0.30, where Double would
    ''' give 0.30000000000000004.
    ''' </summary>
    Private JobCurrentPartsTotal As Decimal
    Private JobCurrentLabourTotal As Decimal
    ''' <summary>
    ''' ToBeClosed and the linking flags are Public fields, so any code holding the form can change
    ''' them without this class knowing.
    ''' </summary>
    Public ToBeClosed As Boolean
    Private LastChangeIDForThisJob As Integer
    Private VVMode As String 'Is N = Need VIN, M = Manual, Z = Double Check
    ''' <summary>
    ''' NotesMenu and NavMenu are not WithEvents, so no Handles clause can bind to their events.
    ''' Handlers must be attached with AddHandler, and a replacement menu needs them attached again.
    ''' </summary>
    Private NotesMenu As New ContextMenuStrip
    Private NavMenu As New ContextMenuStrip
    Private TheAltPartID As Integer
    Private EzyParts As New List(Of UtilModule.EzyItemDetailsType)
    ''' <summary>
    ''' The spell checker is not WithEvents either, so its events reach code only through
    ''' AddHandler.
    ''' </summary>
    Private spellCheckerAdv1 As SpellCheckerAdv
    Private DragRow As Integer = -1 ' for logic drag rows; -1 is no drag

End Class
