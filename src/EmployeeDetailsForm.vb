' Declares the form's controls and its per-instance state: labels, text boxes, combo boxes,
' buttons, a check box, group boxes and one iGrid, plus two sets of grid column indexes and some
' numeric and string fields. The controls are Friend WithEvents fields, so event handlers in the
' class can attach to them with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class EmployeeDetailsForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves its Handles-bound
    ''' event handlers to that new control.
    ''' </summary>
    Friend WithEvents Label32 As Windows.Forms.Label
    Friend WithEvents TTC As Windows.Forms.TextBox
    Friend WithEvents ConABN As Windows.Forms.TextBox
    Friend WithEvents CountryCode As Windows.Forms.TextBox
    Friend WithEvents CCLabel As Windows.Forms.Label
    Friend WithEvents ConABNLabel As Windows.Forms.Label
    Friend WithEvents GroupBox16 As Windows.Forms.GroupBox
    Friend WithEvents Label35 As Windows.Forms.Label
    Friend WithEvents Label34 As Windows.Forms.Label
    Friend WithEvents AccountNumber As Windows.Forms.TextBox
    Friend WithEvents Branch As Windows.Forms.TextBox
    Friend WithEvents Bank As Windows.Forms.TextBox
    Friend WithEvents Label38 As Windows.Forms.Label
    Friend WithEvents Label39 As Windows.Forms.Label
    Friend WithEvents AccountName As Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As Windows.Forms.GroupBox
    Friend WithEvents RemoveFundBut As Windows.Forms.Button
    Friend WithEvents EditFundBut As Windows.Forms.Button
    Friend WithEvents AddFundBut As Windows.Forms.Button
    Friend WithEvents FundGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents GroupBox8 As Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As Windows.Forms.GroupBox
    Friend WithEvents SalarySacrifice As Windows.Forms.CheckBox
    Friend WithEvents EmployeeFundID As Windows.Forms.TextBox
    Friend WithEvents EmployeeFundCombo As Windows.Forms.ComboBox
    Friend WithEvents Label37 As Windows.Forms.Label
    Friend WithEvents EmployerFundID As Windows.Forms.TextBox
    Friend WithEvents SuperAccountID As Windows.Forms.TextBox
    Friend WithEvents SuperAccBut As Windows.Forms.Button
    Friend WithEvents SuperAcc As Windows.Forms.TextBox
    Friend WithEvents EmployerFundCombo As Windows.Forms.ComboBox
    Friend WithEvents Label36 As Windows.Forms.Label
    Friend WithEvents Label33 As Windows.Forms.Label
    Friend WithEvents CalcTaxBut As Windows.Forms.Button
    Friend WithEvents WagesAccountID As Windows.Forms.TextBox

    ''' <summary>
    ''' Public, so code outside the form can read or set it; it stays Nothing until assigned.
    ''' </summary>
    Public StartPC As String
    Dim RowChosen As Integer
    Dim APM As String

    ''' <summary>
    ''' Indexes 0 to 3 for a four-column layout.
    ''' </summary>
    Private Const Col_PayTypeID As Integer = 0
    Private Const Col_Type As Integer = 1
    Private Const Col_Tax As Integer = 2
    Private Const Col_Super As Integer = 3

    ''' <summary>
    ''' These reuse indexes 2 and 3 of Col_Tax and Col_Super, so the two sets cannot address the
    ''' same grid layout. Use only the set that matches a grid's columns.
    ''' </summary>
    Private Const Col_AccountID As Integer = 2
    Private Const Col_Account As Integer = 3
    Private Const Col_Quantity As Integer = 4
    Private Const Col_Rate As Integer = 5
    Private Const Col_Total As Integer = 6

    ''' <summary>
    ''' Dim at class level makes these Private. All four are Double and start at 0.
    ''' </summary>
    Dim OSickDays, OHolDays, OLSLDays, ORDODays As Double

End Class
