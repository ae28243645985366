Imports TenTec.Windows.iGridLib

Partial Class PartDetailsForm
    Inherits MyBaseFormClass

    Friend WithEvents Label14 As Label
    Friend WithEvents ChooseAltPartBut As Button
    Friend WithEvents AltPart As TextBox
    Friend WithEvents StockFrame As GroupBox
    Friend WithEvents Label12 As Label
    Friend WithEvents ShowCost As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents ShowQuantity As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents ShowTotalValue As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents ShowOnOrder As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents PurchaseUnits As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents ShowAllocated As TextBox
    Friend WithEvents MaxStockLabel As Label
    Friend WithEvents MaximumStock As TextBox
    Friend WithEvents MinStockLabel As Label
    Friend WithEvents MinimumStock As TextBox
    Friend WithEvents RebuildFrame1 As GroupBox
    Friend WithEvents ClosedLabel As Label
    Friend WithEvents RebuildClosed As TextBox
    Friend WithEvents OpenedLabel As Label
    Friend WithEvents RebuildOpened As TextBox
    Friend WithEvents CloseBut As Button
    Friend WithEvents ReopenBut As Button
    Friend WithEvents RebRecBut As Button
    Friend WithEvents RebuildFrame2 As GroupBox
    Friend WithEvents LabourBut As Button
    Friend WithEvents RemoveBut As Button
    Friend WithEvents BuyInBut As Button
    Friend WithEvents AddPartBut As Button
    Friend WithEvents RebuildGrid As iGrid
    Friend WithEvents Comments As TextBox
    Friend WithEvents HaveComments As TextBox
    Friend WithEvents PurchaseGrid As iGrid
    Friend WithEvents LastSalesGrid As iGrid
    Friend WithEvents AdjGrid As iGrid
    Friend WithEvents AllocGrid As iGrid
    Friend WithEvents OrderGrid As iGrid
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents RRRPLabel As Label
    Friend WithEvents Price4 As TextBox
    Friend WithEvents CostLabel As Label
    Friend WithEvents Cost As TextBox
    Friend WithEvents SKUClassFrame As Panel
    Friend WithEvents Label25 As Label
    Friend WithEvents TheClass As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents SKU As TextBox
    Friend WithEvents RebBarcodeLabel As Label
    Friend WithEvents RebBarcode As TextBox
End Class
