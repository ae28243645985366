<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ControlForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents EzySitecode As TextBox
    Friend WithEvents EzyEnable As CheckBox
    Friend WithEvents MyACBut As Button
    Friend WithEvents NodeBut As Button
    Friend WithEvents EditEEBut As Button
    Friend WithEvents LoanPrompt As CheckBox
    Friend WithEvents NavVehiclePrompt As CheckBox
    Friend WithEvents PROVehiclePrompt As CheckBox
    Friend WithEvents PrintSetBut As Button
    Friend WithEvents ResetPLBut As Button
    Friend WithEvents RemoteGroup As TextBox
    Friend WithEvents GroupBox31 As GroupBox
    Friend WithEvents ClockCheckTimeBut As Button
    Friend WithEvents ClockCheckTime As TextBox
    Friend WithEvents ClockCheckCheck As CheckBox
    Friend WithEvents Label27 As Label

    ''' <summary>
    ''' The designer does not set the fields from here down. Until code assigns them, the Booleans
    ''' are False, RowChosen is 0 and the Strings are Nothing.
    ''' </summary>
    Private STPDone As Boolean
    Private mode As String
    Private ShownMessage As Boolean
    Private APDValue As Boolean
    ''' <summary>
    ''' The one As String clause types both CurrentOrg and CurrentSiteID as String. Both start as
    ''' Nothing. Visual Basic's = operator treats Nothing as equal to an empty string, but calling a
    ''' member such as Length on either one throws until a value is assigned.
    ''' </summary>
    Private CurrentOrg, CurrentSiteID As String
    ''' <summary>
    ''' StartPC is Public, unlike the other fields here, so any caller holding a reference to this
    ''' form can set or read it. Like the other Strings, it stays Nothing until something assigns
    ''' it.
    ''' </summary>
    Public StartPC As String
    Private WhichSMS As String
    Private GridChosen As String
    Private RowChosen As Integer

End Class
