' Declares the controls, column constants and private state of one part of a designer-generated
' form class derived from MyBaseFormClass; the directives silence warnings BC42105 and BC42106 for
' the rest of the file, and listing a code more than once changes nothing.
#Disable Warning BC42105, BC42105, BC42105, BC42105, BC42105, BC42105, BC42105
#Disable Warning BC42106, BC42106, BC42106, BC42106, BC42106, BC42106, BC42106
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PayrollForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle these controls' events through Handles clauses, and assigning
    ''' a different control to one of these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents RDTP As Label
    Friend WithEvents RDCu As Label
    Friend WithEvents RDPy As Label
    Friend WithEvents HDTP As Label
    Friend WithEvents HDCu As Label
    Friend WithEvents HDPy As Label
    Friend WithEvents ExcludeDays As CheckBox
    Friend WithEvents SickAcc As TextBox
    Friend WithEvents RDOAcc As TextBox
    Friend WithEvents HolAcc As TextBox
    Friend WithEvents LSLAcc As TextBox
    Friend WithEvents LSLPaid As TextBox
    Friend WithEvents HolPaid As TextBox
    Friend WithEvents RDOPaid As TextBox
    Friend WithEvents SickPaid As TextBox
    Friend WithEvents PLDPY As TextBox
    Friend WithEvents PHDPY As TextBox
    Friend WithEvents PRDPY As TextBox
    Friend WithEvents PSDPY As TextBox
    Friend WithEvents LSLDays As TextBox
    Friend WithEvents HolDays As TextBox
    Friend WithEvents RDODays As TextBox
    Friend WithEvents SickDays As TextBox
    Friend WithEvents LSLDPY As TextBox
    Friend WithEvents HolDPY As TextBox
    Friend WithEvents RDODPY As TextBox
    Friend WithEvents SickDPY As TextBox
    Friend WithEvents SuperPercent As TextBox
    Friend WithEvents CustSick As CheckBox
    Friend WithEvents CustHol As CheckBox
    Friend WithEvents CustRDO As CheckBox
    Friend WithEvents CustLSL As CheckBox
    Friend WithEvents STPStatusPic As PictureBox
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle

    ''' <summary>
    ''' Column index constants for the first group of columns.
    ''' </summary>
    Private Const Col_PayTypeID As Integer = 0
    Private Const Col_Type As Integer = 1
    Private Const Col_Tax As Integer = 2
    Private Const Col_Super As Integer = 3

    ''' <summary>
    ''' This group reuses the values 2 and 3 from the group above, so the two groups cannot both
    ''' describe the same column layout.
    ''' </summary>
    Private Const Col_AccountID As Integer = 2
    Private Const Col_Account As Integer = 3
    Private Const Col_Quantity As Integer = 4
    Private Const Col_Rate As Integer = 5
    Private Const Col_Total As Integer = 6

    ''' <summary>
    ''' Each of these Double fields starts at 0 until it is assigned.
    ''' </summary>
    Private OrigSickAcc As Double
    Private OrigHolAcc As Double
    Private OrigLSLAcc As Double
    Private OrigRDOAcc As Double

    Private RowChosen As Integer
    Private PM As PicklistModule.PickMode
    Private JM As STPModule.JobMakerType
End Class
