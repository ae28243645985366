Partial Class JobCardForm
    Inherits Automation.MyBaseFormClass

    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents PrevBut As Button
    Friend WithEvents ClientBut As Button
    Friend WithEvents VehicleBut As Button
    Friend WithEvents ChecklistsBut As Button
    Friend WithEvents PrintBut As Button
    Friend WithEvents ReopenJobBut As Button
    Friend WithEvents ConvertBut As Button
    Friend WithEvents OrderBut As Button
    Friend WithEvents NoteBut As Button
    Friend WithEvents EmailBut As Button
    Friend WithEvents SMSBut As Button
    Friend WithEvents MyACBut As Button
    Friend WithEvents SaveBut As Button
    Friend WithEvents NextBut As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents CloseJobBut As Button
    Friend WithEvents SummaryFrame As GroupBox
    Friend WithEvents PartsFrame As GroupBox
    Friend WithEvents ClientFrame As GroupBox
    Friend WithEvents VehicleFrame As GroupBox
    Friend WithEvents FaultsFrame As GroupBox
    Friend WithEvents WorkDoneFrame As GroupBox
    Friend WithEvents ReportBut As Button
    Friend WithEvents LabourBut As Button
    Friend WithEvents ClockBut As Button
    Friend WithEvents NavBut As Button
    Friend WithEvents SIBut As Button
    Friend WithEvents EzyBut As Button
    Friend WithEvents FilesBut As Button
    Friend WithEvents PasteBut As Button
    Friend WithEvents CopyBut As Button
    Friend WithEvents DiscountBut As Button
    Friend WithEvents RemoveBut As Button
    Friend WithEvents BuyInBut As Button
    Friend WithEvents ScanBut As Button
    Friend WithEvents PartBut As Button
    Friend WithEvents ServiceBut As Button
    Friend WithEvents DynamicBut As Button

End Class
