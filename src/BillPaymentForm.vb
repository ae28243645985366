' Declares the controls, column-index constants and working fields of a bill-payment form. It also
' builds the form by calling InitializeComponent in its constructor and releases its component
' container on disposal. The form has two grids: one set of column constants is unprefixed, and
' the other carries the same A_ prefix as A_AllocGrid.
Imports TenTec.Windows.iGridLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BillPaymentForm
    Inherits Automation.MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach through Handles clauses; each of these fields stays Nothing
    ''' until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents DueDateCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ChangeEndDateBut As System.Windows.Forms.Button
    Friend WithEvents ChangeStartDateBut As System.Windows.Forms.Button
    Friend WithEvents EndDate As System.Windows.Forms.TextBox
    Friend WithEvents StartDate As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents DateCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OnHold As System.Windows.Forms.CheckBox
    Friend WithEvents CutoffFrame As System.Windows.Forms.GroupBox
    Friend WithEvents SuperCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SelectCutoffDateBut As System.Windows.Forms.Button
    Friend WithEvents CutoffDate As System.Windows.Forms.TextBox
    Friend WithEvents RoundBut As System.Windows.Forms.Button
    Friend WithEvents CutoffCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CashBasis As System.Windows.Forms.CheckBox
    Friend WithEvents TaxCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Remainder As System.Windows.Forms.TextBox
    Friend WithEvents A_AllocGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents BillBotPanel As System.Windows.Forms.Panel
    Friend WithEvents AccountBotPanel As System.Windows.Forms.Panel
    Friend WithEvents A_ClearBut As System.Windows.Forms.Button
    Friend WithEvents A_AllocRemainderBut As System.Windows.Forms.Button
    Friend WithEvents A_RemainderLabel As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents A_AllocatedLabel As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label

    ''' <summary>
    ''' These indices are not in declaration order, and positions 2, 3, 5 and 6 have no name. If the
    ''' grid's columns move, these values must move with them.
    ''' </summary>
    Private Const IDCol As Integer = 0
    Private Const RefCol As Integer = 4
    Private Const TypeCol As Integer = 1
    Private Const ValCol As Integer = 7
    Private Const PaidCol As Integer = 8
    Private Const BalanceCol As Integer = 9
    Private Const ThisBillCol As Integer = 10
    Private Const TickBoxCol As Integer = 11

    ''' <summary>
    ''' Position 1 of this set has no constant; the other positions run from 0 to 5.
    ''' </summary>
    Private Const A_IDCol As Integer = 0
    Private Const A_OpeningCol As Integer = 2
    Private Const A_PaymentCol As Integer = 3
    Private Const A_EndingCol As Integer = 4
    Private Const A_TickBoxCol As Integer = 5

    ''' <summary>
    ''' Amounts are held as Decimal, so currency sums avoid binary floating-point rounding.
    ''' </summary>
    Private AllocVar As Decimal
    Private RemVar As Decimal
    Private BillVar As Decimal
    Private Checking As Boolean


    ''' <summary>
    ''' The list is created at field initialisation, so it exists before InitializeComponent runs
    ''' and is never Nothing after construction.
    ''' </summary>
    Private Ticks As New List(Of TickType)
    Private Remembering As Boolean
    Private HasBeenProcessed As Boolean
    Private Cont As String

    ''' <summary>
    ''' InitializeComponent must run first, so that every WithEvents control exists before anything
    ''' touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose, and components can be Nothing
            ' when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
