' Declares a partial Windows Forms class derived from MyBaseFormClass, with its buttons, labels,
' check boxes, panels and text boxes as WithEvents fields and a few private state fields. The
' constructor calls InitializeComponent, and Dispose releases the components container before
' handing off to the base class.
Imports TenTec.Windows.iGridLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PartDetailsForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other parts of the class attach handlers to these controls with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents RecalcBut As Button
    Friend WithEvents AdjustBut As Button
    Friend WithEvents CalcMarkupBut As Button
    Friend WithEvents CalcPricesBut As Button
    Friend WithEvents ConvertBut As Button
    Friend WithEvents CopyBut As Button
    Friend WithEvents ItemSalesBut As Button
    Friend WithEvents IncludeCatCheck As CheckBox
    Friend WithEvents Quantity As Label
    Friend WithEvents TotalValue As Label
    Friend WithEvents Allocated As Label
    Friend WithEvents OnOrder As Label
    Friend WithEvents ThisBut As Button
    Friend WithEvents COGSPanel As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents SelectCOGSAccountBut As Button
    Friend WithEvents FullCOGSAccount As TextBox
    Friend WithEvents TaxPanel As Panel
    Friend WithEvents ChangeTaxBut As Button
    Friend WithEvents TaxIncluded As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TaxCode As TextBox
    Friend WithEvents RecalcAllocBut As Button

    Private mode As String
    Private TheMouseDown As Integer
    Private PartMode As String
    Private CR As Integer
    ''' <summary>
    ''' At class level Dim declares a Private field, the same access as its neighbours.
    ''' </summary>
    Dim cc As Integer
    ''' <summary>
    ''' Starts as False until code in the class sets it.
    ''' </summary>
    Private HaveSetupRebuild As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure MyBase.Dispose runs even if components.Dispose throws.
        Try
            ' The container is only released on an explicit Dispose call, not from the finalizer,
            ' and only when it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
