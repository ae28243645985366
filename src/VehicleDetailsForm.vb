' Declares the form's grids, text boxes, labels and buttons, plus a few private state fields, and
' handles construction and disposal. The constructor builds the controls, and Dispose releases the
' component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class VehicleDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Dispose releases this container, which may be Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents JobGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents DriverContact As TextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents Driver As TextBox
    Friend WithEvents Label46 As Label
    Friend WithEvents DriverSMSGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents CreateDriverSMSBut As Button
    Friend WithEvents Label48 As Label
    Friend WithEvents RemoveCommentBut As Button
    Friend WithEvents AddCommentBut As Button

    Private StartingOdo As Integer
    Private StartingEH As Integer
    Private Ready As Boolean = False
    Private Refreshing As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
