' Declares part of a Windows form: it releases the form's components on disposal, holds its
' control fields, a few flags, and a list of pending unit changes. The constructor builds the
' controls by calling InitializeComponent, which must run before any control field is used.
Imports System.Runtime.CompilerServices
Imports Automation.DataManagement
Imports Automation.DataManagement.SQL
Imports Automation.DataManagement.SQLite
Imports Stimulsoft.Base
Imports Stimulsoft.Report
Imports TenTec.Windows.iGridLib
Imports Image = System.Drawing.Image

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class POForm
    Inherits MyBaseFormClass

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class dispose even if disposing the components throws.
        Try
            ' Components are released only on an explicit dispose and only when the container was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ChangeCentreBut As Button
    Friend WithEvents Centre As TextBox
    Friend WithEvents UpdateParts As CheckBox
    Friend WithEvents RemovePartBut As Button
    Friend WithEvents EditPartBut As Button
    Friend WithEvents ScanBut As Button
    Friend WithEvents AddOtherBut As Button
    Friend WithEvents AddBuyInBut As Button
    Friend WithEvents AddPartBut As Button
    Friend WithEvents SortBut As Button
    Friend WithEvents LinkServiceID As TextBox
    Friend WithEvents LinkJobID As TextBox
    Friend WithEvents SentDate As Label
    Friend WithEvents NavSentDate As Label
    Friend WithEvents TickPic As PictureBox
    Friend WithEvents NavTickPic As PictureBox
    Friend WithEvents WhatIsItLabel As Label

    Private JobMessageShown As Boolean = False

    Public AddingInventory As Boolean
    Public AddingBuyIns As Boolean
    Private NavigatorLinking As Boolean

    Public NavProMenu As New ContextMenuStrip()

    ' Item List
    Private TheJobList As New iGDropDownList
    ''' <summary>
    ''' Being a Const, the value -1 is fixed at compile time and shared by every instance.
    ''' </summary>
    Public Const PidNotFound As Integer = -1

    ''' <summary>
    ''' Each form instance starts with its own empty list.
    ''' </summary>
    Private NUL As New List(Of NewUnitType)

    ''' <summary>
    ''' Private nesting keeps this record type usable only inside POForm; each entry pairs a part ID
    ''' and row with a new unit quantity.
    ''' </summary>
    Private Class NewUnitType
        Public PartID, Row As Integer
        Public NewUnits As Double
    End Class

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
