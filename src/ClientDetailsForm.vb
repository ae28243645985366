' Designer-generated partial of the client details form that declares its buttons, text boxes and
' subcategory combo box as WithEvents fields, plus a few private state fields.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports TenTec.Windows.iGridLib
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ClientDetailsForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to each button's events, and assigning a new control to
    ''' the field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents PrintBut As Button
    Friend WithEvents NoteBut As Button
    Friend WithEvents EmailBut As Button
    Friend WithEvents TaskBut As Button
    Friend WithEvents DeleteBut As Button
    Friend WithEvents GoogleMapsBut2 As Button
    Friend WithEvents LookupBut2 As Button
    Friend WithEvents PPFP As TextBox
    Friend WithEvents PPParts As TextBox
    Friend WithEvents PPLabour As TextBox
    Friend WithEvents PPMech As TextBox

    Friend WithEvents SubCombo As ComboBox

    Public StartPC As String
    ''' <summary>
    ''' With no As clause and no initializer, this field is typed Object.
    ''' </summary>
    Dim JobIDBeingDeleted
    Dim IsNew As Boolean
    Dim IsMyAC As Boolean
End Class
