' The purchases and payables report datasets, typed as the designer would have generated them from their
' schemas: each table with its columns in the order the forms fill them by position (dsReport
' gives each column its type from the prefix of its name).

#Region " Purchase datasets "

''' <summary>Pending purchase orders: one row per open order with the value still to receive.</summary>
Public Class dsPendingPOSummary : Inherits dsReport
    Public ReadOnly Property tblPendingPO As DataTable = AddTable("tblPendingPO", "strVendName strOrdPDocID dteJournalDate dteRequired decTotal decRemaining")
End Class

''' <summary>Pending purchase orders by line.</summary>
Public Class dsPendingPO : Inherits dsReport
    Public ReadOnly Property tblPendingPO As DataTable = AddTable("tblPendingPO", "strVendName strOrdPDocID dteJournalDate dteRequired decTotal decRemaining strPartNumber strBuyUnit decBuyQty decBuyQtyRemain")
End Class

''' <summary>Pending purchase quotations: one row per open quotation.</summary>
Public Class dsPendingPQSummary : Inherits dsReport
    Public ReadOnly Property tblPendingPQ As DataTable = AddTable("tblPendingPQ", "strVendName strOrdPDocID dteJournalDate dteRequired decTotal decRemaining")
End Class

''' <summary>Pending purchase quotations by line.</summary>
Public Class dsPendingPQ : Inherits dsReport
    Public ReadOnly Property tblPendingPQ As DataTable = AddTable("tblPendingPQ", "strVendName strOrdPDocID dteJournalDate dteRequired decTotal decRemaining strPartNumber strBuyUnit decBuyQty decBuyQtyRemain")
End Class

''' <summary>Vendor aged summary: balance and the four ageing bands of each vendor.</summary>
Public Class dsVendorAgedSummary : Inherits dsReport
    Public ReadOnly Property tblVendorAged As DataTable = AddTable("tblVendorAged", "strVendName decBalance decAge1 decAge2 decAge3 decAge4")
End Class

''' <summary>Vendor aged detail: each open transaction with its amount in its ageing band.</summary>
Public Class dsVendorAged : Inherits dsReport
    Public ReadOnly Property tblVendorAged As DataTable = AddTable("tblVendorAged", "strVendName strInvDepNumber strInvPDocID dteJournalDate intTransType intTransTypeDT lngVendTrID decAmount decAge1 decAge2 decAge3 decAge4")
End Class

''' <summary>Vendor aged by due date, summary: balance, current and the overdue bands of each vendor.</summary>
Public Class dsVendorAgedRSum : Inherits dsReport
    Public ReadOnly Property tblVendorAged As DataTable = AddTable("tblVendorAged", "strVendName decBalance decCurrent decDays15 decDays30 decDays60 decDays90 decDaysOver")
End Class

''' <summary>Vendor aged by due date, summary grouped by payment terms.</summary>
Public Class dsVendorAgedRGSum : Inherits dsReport
    Public ReadOnly Property tblVendorAged As DataTable = AddTable("tblVendorAged", "intNetDue strVendName decBalance decCurrent decDays15 decDays30 decDays60 decDays90 decDaysOver")
End Class

''' <summary>Vendor aged by due date, detail: each open transaction in its overdue band.</summary>
Public Class dsVendorAgedR : Inherits dsReport
    Public ReadOnly Property tblVendorAged As DataTable = AddTable("tblVendorAged", "strVendName strInvPDocID dteDueDate intTransType intTransTypeDT lngVendTrID decAmount decCurrent decDays15 decDays30 decDays60 decDays90 decDaysOver")
End Class

''' <summary>Vendor aged by due date, detail grouped by payment terms.</summary>
Public Class dsVendorAgedRG : Inherits dsReport
    Public ReadOnly Property tblVendorAged As DataTable = AddTable("tblVendorAged", "intNetDue strVendName strInvPDocID dteDueDate intTransType intTransTypeDT lngVendTrID decAmount decCurrent decDays15 decDays30 decDays60 decDays90 decDaysOver")
End Class

''' <summary>Purchases per vendor and item: lines, quantities, average price and total.</summary>
Public Class dsVendorPurchSummary : Inherits dsReport
    Public ReadOnly Property tblVendorPurch As DataTable = AddTable("tblVendorPurch", "strVendName strPartNumber strPartDesc lngCount decBuyQty strBuyUnit decStockQty strStockUnit decPriceEaExc decLineTotExc")
End Class

''' <summary>Purchases per vendor, by invoice line.</summary>
Public Class dsVendorPurch : Inherits dsReport
    Public ReadOnly Property tblVendorPurch As DataTable = AddTable("tblVendorPurch", "strVendName dteJournalDate strPartNumber strPartDesc strInvPDocID strVendInvNo lngJourID decBuyQty strBuyUnit decStockQty strStockUnit decPriceEaExc decLineTotExc")
End Class

#End Region
