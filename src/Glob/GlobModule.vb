Option Strict On

Imports MySql.Data.MySqlClient

Namespace Glob
Module GlobModule

    '////////////////////////////////////////////////
    '// MODULE GLOBALS
    '////////////////////////////////////////////////

    Public CommsNode As String = ""
    ''' <summary>
    ''' Module fields are shared by every form in the process, so each one holds a single value at a
    ''' time for the whole program.
    ''' </summary>
    Public ShuttingDown As Boolean = False
    Public CurrentJob As Integer = 0
    Public CurrentService As Integer = 0
    Public CurrentUserID As Integer = 0
    Public CurrentUserClass As Integer = 0
    Public CurrentUsername As String = ""
    Public MandatoryColour As Color = Color.Yellow
    ''' <summary>
    ''' RemoteGroups and LabourRate are created together with the module, so they start empty rather
    ''' than as Nothing.
    ''' </summary>
    Public RemoteGroups As New List(Of String)
    ''' <summary>
    ''' LabourRateType is a class, so entries taken from LabourRate are references. Changing a field
    ''' on one changes the entry held in the list.
    ''' </summary>
    Public Class LabourRateType
        Public Code As String
        Public ServiceID As Integer
        ''' <summary>
        ''' RateInc(4) sets an upper bound of 4, so each array holds five rates, indexes 0 to 4, and
        ''' all of them start at 0. RateEx below is sized the same way.
        ''' </summary>
        Public RateInc(4) As Decimal
        Public RateEx(4) As Decimal
    End Class
    Public LabourRate As New List(Of LabourRateType)

    '////////////////////////////////////////////////
    '// REGISTRATION GLOBALS
    '////////////////////////////////////////////////

    Public AutomationServerVersion As Integer = 0 'Node server instance WAS running
    Public AutomationServerLocalID As String = "" 'Local RegistrationKey
    Public AutomationServerRemoteID As String = "" ' Generated using local RegistrationKey
    Public AutomationServerRegistration As String = "" 'Node server instance WAS registered on
    Public AutomationServerLicense As String = "" ' Last used to authenicate against node server (needs new key each time)

    ''' <summary>
    ''' Module flags start False and read as False until something sets them.
    ''' </summary>
    Public HaveModule1 As Boolean = False
    Public HaveModule2 As Boolean = False
    Public HaveModule3 As Boolean = False
    Public HaveModule4 As Boolean = False
    Public HaveModule5 As Boolean = False
    Public HaveModule6 As Boolean = False
    Public HaveSupport As Boolean = False
    Public RemoteDBID As Integer = 0

    ''' <summary>
    ''' These bounds are Integers, not Date values, so any comparison against them is a plain
    ''' numeric one.
    ''' </summary>
    Public UnlimitedStartDate As Integer = 10000101
    Public UnlimitedEndDate As Integer = 30000101

    '////////////////////////////////////////////////
    '// ACCOUNT GLOBALS
    '////////////////////////////////////////////////

    'Account IDs.
    Public MBOID As Integer
    ''' <summary>
    ''' Account IDs with no initializer start at 0, the same as Acc_WIP's explicit value.
    ''' </summary>
    Public Acc_Parts As Integer
    Public Acc_Labour As Integer
    Public Acc_AR As Integer
    Public Acc_AP As Integer
    Public Acc_COGS As Integer
    Public Acc_NIPur As Integer
    Public Acc_IA As Integer
    Public Acc_UF As Integer
    Public Acc_WIP As Integer = 0
    Public Acc_COH As Integer
    Public Acc_Wages As Integer
    Public Acc_Super As Integer
    Public Acc_OBalE As Integer
    Public Acc_PAYGWith As Integer
    Public Acc_PAYGInst As Integer
    Public Acc_OE As Integer
    Public Acc_ComTax As Integer
    Public Acc_BAG As Integer
    Public Acc_BAL As Integer
    Public Acc_IAG As Integer
    Public Acc_IAL As Integer
    Public TC_CAP As Integer
    Public Acc_TP As Integer
    Public Acc_TPG As Integer
    Public Acc_PL As Integer
    Public Acc_Disc As Integer
    Public Acc_CCSC As Integer
    Public Acc_LR As Integer
    Public IAG As Integer
    Public IAL As Integer
    Public Acc_Round As Integer
    Public PR_Sick As Integer
    Public PR_Hol As Integer
    Public PR_Tax As Integer
    Public PR_Super As Integer
    Public PR_Super2 As Integer
    Public PR_RDO As Integer
    Public PR_LSL As Integer

    '////////////////////////////////////////////////
    '// GLOBALS FROM OPTIONS TABLE
    '////////////////////////////////////////////////

    'Date formats.
    Public Const MySQLDateFormat As String = "\'yyyy-MM-dd HH:mm:ss\'"
    ''' <summary>
    ''' These display formats use h with tt, which gives a 12-hour clock with an AM/PM marker, and
    ''' MyDateFormat keeps only two year digits. Text made with them is not SQL text.
    ''' MySQLDateFormat above escapes its quotes, so its output is already wrapped in single quotes
    ''' and uses a 24-hour HH.
    ''' </summary>
    Public Const DateTimeFieldFormat As String = "d MMM yyyy h:mmtt"
    Public Const MyDateFormat As String = "dd/MM/yy"
    Public Const MyTimeFormat As String = "h:mmtt"
    Public Const MyDateTimeFormat As String = "dd/MM/yy h:mmtt"
    Public Const PeriodDateFormat As String = "d MMM yyyy"

    'Backup.
    'These fields are not copied when creating a new database from a master file.
    Public SiteID As String 'Unique site ID.
    Public APD As Boolean 'Auto PD setup on startup (for Hot Copy).
    Public Security As Boolean 'Use user classes.

    'Miscellaneous fields.
    Public LockDate As Integer 'Date up to which data is sealed.
    Public FutureDateWarn As Boolean 'Let user set a future start date.
    Public Organisation As String 'String that uniquely identifies the organisation that this install is registered to.
    Public LastOrgUpdate As Integer 'Date that the DB last checked for entitled modules.

    'Site details.
    Public Sitename As String
    ''' <summary>
    ''' String settings with no initializer start as Nothing rather than an empty string, unlike
    ''' CommsNode and CurrentUsername. Code that reads them before the options are loaded must allow
    ''' for Nothing.
    ''' </summary>
    Public SiteABN As String
    Public SiteABNBranch As String
    Public SiteContact As String
    Public SitePhone As String
    Public SiteFax As String
    Public SiteEmail As String
    Public SiteWeb As String
    Public SiteAddress As String
    Public SiteSuburb As String
    Public SiteState As String
    Public SitePostCode As String
    Public SiteRTA As String

    'Distribution account (multiple per parts source).
    Public DAccID() As Integer
    ''' <summary>
    ''' DAccID and DAccID2 start as Nothing. They must be ReDim'd before any element or their Length
    ''' is read, or a NullReferenceException is raised.
    ''' </summary>
    Public DAccID2() As Integer ' Used for Parts calcs.
    Public DBID As String 'String that uniquely identifies this database.

    'Invoice and jobsheet.
    Public SiteMessage As String
    Public SiteMessage2 As String
    Public SignoffText As String
    Public ReceiptText As String
    Public LoanCarText As String
    Public UseLearning As Boolean
    Public HideServiceHours As Boolean
    Public UsingLetterhead As Boolean
    Public InvoiceHeaderSpace As Double
    Public AlwaysShowHeader As Boolean
    Public HidePageNumber As Boolean
    Public PrintLogos As Boolean
    Public ReportPrinter As String
    Public JobCardPrinter As String
    Public InvoicePrinter As String
    Public InvoiceFormat As String
    Public JobCardFormat As String
    Public BookingSheetFormat As String
    Public MergeServices As Boolean
    Public DuplicateInvoices As Boolean
    Public PromptForPrinter As Boolean
    Public PromptForCopies As Boolean
    Public Col_Qty As Boolean
    Public Col_Desc As Boolean
    Public Col_PartNo As Boolean
    Public Col_RRP As Boolean
    Public Col_UnitPrice As Boolean
    Public Col_TotalEx As Boolean
    Public Col_Tax As Boolean
    Public Col_TaxCode As Boolean
    Public Col_TotalInc As Boolean

    'Main form.
    Public BuyInsMustHaveJobs As Boolean
    Public InvAutoAlloc As Boolean

    Public ServiceText As Boolean
    Public UseCostPerHour As Boolean
    Public AutoLogout As Integer

    'Tills.
    Public UseTill As Boolean
    Public TillPort As String
    Public TillPrinter As Boolean
    Public ReceiptPrinter As String
    Public ReceiptBaud As Integer
    Public ReceiptCash As Boolean
    Public ReceiptPayRec As Boolean
    Public InvoiceReceiptPrinter As String

    'Loyalty.
    Public DBEOff As Boolean
    Public TrackLoyalty As Boolean
    Public TrackRSA As Boolean
    Public RSAContact As String
    Public JobCloseAuto As Boolean
    Public CheckUN As Boolean
    Public DoCapitalise As Boolean
    Public DoCapitaliseWord As Boolean
    Public HideTech As Boolean
    Public CRBTI As Boolean

    'Tax.
    Public DefaultTaxCode As Integer
    Public DefaultTaxInc As Boolean
    Public PAYGInst As Double 'This needs to be divided by the number of pay cycles!
    Public Const TaxYearDate As Integer = 20000701

    'Bank account details.
    Public BankAccountName As String
    Public BankBank As String
    Public BankBranch As String
    Public BankAccountNumber As String
    Public BankUID As String
    Public BankCode As String

    'GST.
    Public BlinkAccID As Integer

    'New phone message window.
    Public StepByStep As Boolean
    Public ShowClientComments As Boolean
    Public ShowVehicleComments As Boolean
    Public RetainPromotions As Boolean

    'Centres.
    Public TrackCentre As Boolean
    Public DefCentreID As Integer

    'Accounts.
    Public DefAuthID As Integer
    Public DefPartsIncomeAcc As Integer
    Public DefPartsCOGSAcc As Integer
    Public DefServicesIncomeAcc As Integer

    'Rounding.
    Public UseRounding As Boolean

    'Senior payroll variables.
    Public ShowEmployerSuper As Boolean
    Public ShowEmployeeSuper As Boolean
    Public RemoteListen As Boolean
    Public RemoteBookings As Boolean

    'Site messages.
    Public DBSiteMessages As Boolean
    Public SiteMessages As Boolean

    'FCM.
    Public DBRID As Boolean
    Public RID As Boolean
    Public RIDProfit As Boolean
    Public GLN As String

    Public DBCID As Boolean
    Public CID As Boolean
    Public CIDProfit As Boolean
    Public CLN As String
    Public CSSCheck As Boolean
    Public HaveAutoRefreshEnabled As Boolean

    'SMS.
    Public SMS As Boolean
    Public SMSUser As String
    Public SMSPass As String
    Public JCSMS As Boolean
    Public DSMSID As Integer
    Public BCSMS As Boolean
    Public BSMSID As Integer
    Public SMSAlpha As Boolean
    Public SMSAlphaTag As String
    Public SMSReplies As Boolean

    'Estimated hours.
    Public UseEstimatedHours As Boolean
    Public EstRemind As Boolean

    'Enhanced emails.
    Public DBEnhancedEmails As Boolean
    Public EnhancedResponse As Boolean

    'Parts ordering.
    Public RepcoSupplierID As Integer
    Public NAPASupplierID As Integer
    Public CapSupplierID As Integer

    'Show warn if parts already ordered on save job.
    Public HiddenPartWarn As Boolean

    'Podium TV integration.
    Public PPMediaTypeID As Integer
    Public PPAccountID As Integer

    'Bookings.
    Public BookingTimeOpt As Integer
    Public BookingHours As Double
    Public BookingStartTime As Integer
    Public BookingEndTime As Integer

    'AKF.
    Public DefaultAKF As Decimal

    'WPI/SGC.
    Public SuperPayDate As Integer
    Public SuperPayFreq As String
    Public YearDays As Integer

    'Profitability check.
    Public ProfitCheck As Boolean
    Public ProfitCheckOpt As Integer

    'Parts Update.
    Public PUDownload As Boolean
    Public PUManual As Boolean
    Public PUConfirm As Boolean

    'NAV Parts enquiry.
    Public NavEnable As Boolean
    Public NavSitecode As String
    Public NavUsername As String
    Public NavPassword As String
    Public NavServiceText As Boolean
    Public NavUseQuote As Boolean
    Public NavVehiclePrompt As Boolean
    'PRO Part enquiry.
    Public PROEnable As Boolean
    Public PROSitecode As String
    Public PROUsername As String
    Public PROPassword As String
    Public PROServiceText As Boolean
    Public PROUseQuote As Boolean
    Public PROVehiclePrompt As Boolean
    'ezybodyrepair.
    Public EzyEnable As Boolean
    Public EzySitecode As String
    Public EzyServer As String
    Public EzyTerminalID As String

    Public EntitleCalculation As Integer
    Public VVKey As String
    Public DefPartType As String
    Public LoanPrompt As Boolean

    'Reserved client IDs.
    Public CashClientID As Integer

    'Reserved service IDs.
    Public CashServiceID As Integer
    Public ChargeServiceID As Integer
    Public CreditServiceID As Integer
    Public DiscountServiceID As Integer
    Public DynamicServiceID As Integer

    'Reserved parts IDs.
    Public DiscountPartID As Integer
    Public LoyaltyPartID As Integer
    Public LabourServiceID As Integer

    'Gross Income.
    Public GrossInc12 As Boolean
    Public GrossInc13 As Boolean
    Public GrossInc14 As Boolean
    Public GrossInc30 As Boolean
    Public GrossInc42 As Boolean

    'Integration Time.
    Public IntCheckInProgress As Boolean

    '////////////////////////////////////////////////
    '// JOB COMPLETION TIMER GLOBALS
    '////////////////////////////////////////////////

    Public CurrentJobID As Integer
    ''' <summary>
    ''' These fields are separate from CurrentJob and CurrentService. Setting one pair does not
    ''' change the other.
    ''' </summary>
    Public CurrentServiceID As Integer

    '////////////////////////////////////////////////
    '// SELECT VEHICLE GLOBALS
    '////////////////////////////////////////////////

    'Choose which profile we're working with.
    Public CurrentProfile As Integer = 0

End Module
End Namespace
