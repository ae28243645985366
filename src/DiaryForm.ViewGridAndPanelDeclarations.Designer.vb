Partial Class DiaryForm
    Inherits MyBaseFormClass

    Friend WithEvents SALabel As Label
    Friend WithEvents JobWeekPanel As TableLayoutPanel
    Friend WithEvents JobWeekGrid7 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents JobWeekGrid6 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents JobWeekGrid5 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents JobWeekGrid4 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents JobWeekGrid3 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents JobWeekGrid2 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents JobWeekGrid1 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents JobWeekGrid0 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TopTechLayout As TableLayoutPanel
    Friend WithEvents TechGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TechGrid2 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TaskAppPanel As TableLayoutPanel
    Friend WithEvents TaskGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents AppGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TaskWeekPanel As TableLayoutPanel
    Friend WithEvents TaskWeekGrid0 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TaskWeekGrid1 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TaskWeekGrid2 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TaskWeekGrid3 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TaskWeekGrid4 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TaskWeekGrid5 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TaskWeekGrid6 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TaskWeekGrid7 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents BotTechLayout As TableLayoutPanel
    Friend WithEvents AppPanel As Panel
    Friend WithEvents ClockPanel As Panel
    Friend WithEvents TechPanel As Panel
    Friend WithEvents ClockGrid2 As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents ClockGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TheSplitter As Splitter
    Friend WithEvents TechTimePanel As SplitContainer
    Friend WithEvents AppListLabel As Label
    Friend WithEvents TaskListLabel As Label
End Class
