Partial Class DiaryForm
    Inherits MyBaseFormClass

    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents OptionBox As ToolStripContainer
    Friend WithEvents NoteBut As Button
    Friend WithEvents LoanCarBut As Button
    Friend WithEvents PrintBut As Button
    Friend WithEvents HelpBut As Button
    Friend WithEvents MarketingBut As Button
    Friend WithEvents EstimatesBut As Button
    Friend WithEvents TasksBut As Button
    Friend WithEvents BookingBut As Button
    Friend WithEvents RefreshBut As Button
    Friend WithEvents NextWeekBut As Button
    Friend WithEvents NextBut As Button
    Friend WithEvents NowBut As Button
    Friend WithEvents PrevBut As Button
    Friend WithEvents PrevWeekBut As Button
    Friend WithEvents WeekView As DiaryViewButton
    Friend WithEvents DayView As DiaryViewButton
    Friend WithEvents TaskView As DiaryViewButton
    Friend WithEvents TechView As DiaryViewButton
    Friend WithEvents JobView As DiaryViewButton
    Friend WithEvents SelectDiaryDayBut As Button
    Friend WithEvents DiaryDayBox As TextBox
    Friend WithEvents JobGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents Label1 As Label
    Friend WithEvents RemainLabel As Label
    Friend WithEvents AllocLabel As Label
    Friend WithEvents AvailLabel As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents FilterLoanOver As CheckBox
    Friend WithEvents FilterLoanAlloc As CheckBox
    Friend WithEvents FilterLoanAvail As CheckBox
    Friend WithEvents FilterOnHold As CheckBox
    Friend WithEvents FilterClosure As CheckBox
    Friend WithEvents FilterClosed As CheckBox
    Friend WithEvents FilterOverdue As CheckBox
    Friend WithEvents FilterOpen As CheckBox
    Friend WithEvents FilterBooking As CheckBox
    Friend WithEvents SalesPerson As ComboBox
End Class
