' The inventory report datasets, typed as the designer would have generated them from their
' schemas: each table with its columns in the order the forms fill them by position (dsReport
' gives each column its type from the prefix of its name).

#Region " Inventory datasets "

''' <summary>Inventory ageing: value and quantity on hand and in each of the four age bands.</summary>
Public Class dsInvAgedSum : Inherits dsReport
    Public ReadOnly Property tblInvAged As DataTable = AddTable("tblInvAged", "strPartNumber strDesc decValue decQty decValue1 decQty1 decValue2 decQty2 decValue3 decQty3 decValue4 decQty4")
End Class

''' <summary>Inventory ledger summary: opening, receipts, issues and closing, in quantity and value.</summary>
Public Class dsInvLedgerSum : Inherits dsReport
    Public ReadOnly Property tblInvLedger As DataTable = AddTable("tblInvLedger", "strPartNumber strDesc decOpenQty decReceiptQty decIssueQty decCloseQty decOpenValue decReceiptValue decIssueValue decCloseValue")
End Class

''' <summary>Inventory ledger detail: opening balance, then each movement with the running quantity and value.</summary>
Public Class dsInvLedger : Inherits dsReport
    Public ReadOnly Property tblInvLedger As DataTable = AddTable("tblInvLedger", "strPartNumber strDesc dteJournalDate strSource lngJourID decQty decBalanceQty decValue decBalanceValue")
End Class

''' <summary>Negative inventory corrections per item.</summary>
Public Class dsInvNeg : Inherits dsReport
    Public ReadOnly Property tblInvCorrections As DataTable = AddTable("tblInvCorrections", "strPartNumber strDesc decQtyIn decValueIn decCOGS")
End Class

''' <summary>Negative inventory corrections by movement.</summary>
Public Class dsInvNegDT : Inherits dsReport
    Public ReadOnly Property tblInvCorrections As DataTable = AddTable("tblInvCorrections", "strPartNumber strDesc dteJournalDate strSource strLocName decQtyIn decValueIn decCOGS")
End Class

''' <summary>Price changes of each item on each price list.</summary>
Public Class dsInvPricelistTracking : Inherits dsReport
    Public ReadOnly Property tblInvPricelistTracking As DataTable = AddTable("tblInvPricelistTracking", "strPartNumber strDesc dteUpdatedDate strUserName strSource strPricelist strPricelistDesc decPriceFrom decPriceTo")
End Class

''' <summary>Item prices per price list with the cost and margin.</summary>
Public Class dsInvPricing : Inherits dsReport
    Public ReadOnly Property tblInvPricelist As DataTable = AddTable("tblInvPricelist", "strPartNumber strDesc strPricelist decSelling strStockUnit decCost decMargin")
End Class

''' <summary>Quantities per item and location and the shortfall against the reorder point.</summary>
Public Class dsInvQty : Inherits dsReport
    Public ReadOnly Property tblInvQty As DataTable = AddTable("tblInvQty", "strPartNumber strDesc strLocName decOnHand decReorderPoint decOnOrder decAlloc decShortfall")
End Class

''' <summary>Quantities per item and the shortfall against the reorder point.</summary>
Public Class dsInvQtySum : Inherits dsReport
    Public ReadOnly Property tblInvQty As DataTable = AddTable("tblInvQty", "strPartNumber strDesc decOnHand decReorderPoint decOnOrder decAlloc decShortfall")
End Class

''' <summary>Item sales summary: count, quantity, revenue, cost of sales, profit and margin per item.</summary>
Public Class dsInvSalesSummary : Inherits dsReport
    Public ReadOnly Property tblInvSales As DataTable = AddTable("tblInvSales", "strPartNumber strDesc lngCount decQty decRevenue decCOGS decProfit decGPPercent")
End Class

''' <summary>Item sales by movement.</summary>
Public Class dsInvSales : Inherits dsReport
    Public ReadOnly Property tblInvSales As DataTable = AddTable("tblInvSales", "strPartNumber strDesc dteJournalDate strSource lngJourID decQty decRevenue decCOGS decProfit decGPPercent")
End Class

''' <summary>Inventory synopsis: available, allocated and on-hand quantity, unit cost and value per item.</summary>
Public Class dsInvSynSum : Inherits dsReport
    Public ReadOnly Property tblInvSyn As DataTable = AddTable("tblInvSyn", "strPartNumber strDesc decAvail decAlloc decOnHand decUnitCost decValue")
End Class

''' <summary>Inventory synopsis per item and location.</summary>
Public Class dsInvSyn : Inherits dsReport
    Public ReadOnly Property tblInvSyn As DataTable = AddTable("tblInvSyn", "strPartNumber strDesc strLocName decAvail decAlloc decOnHand decUnitCost decValue")
End Class

''' <summary>Inventory value per location.</summary>
Public Class dsInvSynLocSum : Inherits dsReport
    Public ReadOnly Property tblInvSyn As DataTable = AddTable("tblInvSyn", "strLocName decValue")
End Class

''' <summary>Inventory transactions summary: count and quantities and values in and out per item and module.</summary>
Public Class dsInvTransSum : Inherits dsReport
    Public ReadOnly Property tblInvTrans As DataTable = AddTable("tblInvTrans", "strPartNumber strDesc intModule intCount decQtyIn decQtyOut decValueIn decValueOut")
End Class

''' <summary>Inventory transactions by movement.</summary>
Public Class dsInvTrans : Inherits dsReport
    Public ReadOnly Property tblInvTrans As DataTable = AddTable("tblInvTrans", "strPartNumber strDesc dteJournalDate intModule lngJourID strSource decQtyIn decQtyOut decValueIn decValueOut")
End Class

''' <summary>Stock count sheets and results: the quantity on hand and the quantity counted.</summary>
Public Class dsStockCount : Inherits dsReport
    Public ReadOnly Property tblStockCount As DataTable = AddTable("tblStockCount", "strPartNumber strDesc decAvail decOnHand decCounted")
End Class

#End Region
