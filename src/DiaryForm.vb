' Designer-generated part of the diary form, declaring its controls, public date, filter and user
' fields, and private state for loading, refreshing, logging, popups and dragging. The constructor
' builds the controls, and the Dispose override releases the designer's component container before
' passing control to the base form.
Imports TenTec.Windows.iGridLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DiaryForm
    Inherits Automation.MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DayNoteLabel As System.Windows.Forms.Label
    Friend WithEvents UserList As System.Windows.Forms.ComboBox
    Friend WithEvents TALabel As System.Windows.Forms.Label
    Friend WithEvents TaskPanel As System.Windows.Forms.Panel
    Friend WithEvents TechTimer As System.Windows.Forms.Timer
    Friend WithEvents ServicePanel As System.Windows.Forms.Panel
    Friend WithEvents ServiceGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents ShadowBox As System.Windows.Forms.Panel
    Friend WithEvents NCPanel As System.Windows.Forms.Panel
    Friend WithEvents NCLabel As System.Windows.Forms.Label
    Friend WithEvents ColPanel As System.Windows.Forms.Panel
    Friend WithEvents ColLabel As System.Windows.Forms.Label

    Public DiaryDate As Integer
    Public RealDiaryDate As Date
    Public LastChangeID As Integer
    Public LastAutoCheck As Date
    Public TimeFilterStart As Integer
    Public TimeFilterEnd As Integer
    Public ShowDC As Boolean
    Public ShowSASP As Boolean
    Public DivisionOffset As Integer
    Public CUserID As Integer
    Public CUserClass As Integer
    Private IsLoading As Boolean = False
    Private TechViewOption As Integer = 0
    Private CurrentTech As Integer = 0
    Private IsLogging As Boolean = False
    Private DiaryIsRefreshing As Boolean = False
    Private de As Boolean 'Re-entrancy guard
    Private PopGridName As String = ""
    Private PopX As Integer = 0
    Private PopY As Integer = 0
    ''' <summary>
    ''' Created with the form, so the list exists before any code adds to it.
    ''' </summary>
    Private TechLog As New List(Of TechLogType)
    ''' <summary>
    ''' Starts at -1, so it cannot match a zero-based row index until it is set.
    ''' </summary>
    Private DragRow As Integer = -1

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose still runs even if disposing the components throws.
        Try
            ' Components are only released on an explicit Dispose; a False call skips them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
