Imports CrystalDecisions.CrystalReports.Engine

' The inventory report classes, as the report designer generates one for each .rpt file. The
' Crystal stand-in draws no layout: ResourceName only names the listing that the viewer, export and
' print show of the data handed to SetDataSource.

#Region " Inventory reports "

''' <summary>Shown by frmRptInvAged.</summary>
Public Class crInvAgedSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvAgedSum.rpt"
End Class

''' <summary>Shown by frmRptInvLedger.</summary>
Public Class crInvLedger : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvLedger.rpt"
End Class

''' <summary>Shown by frmRptInvLedgerLoc.</summary>
Public Class crInvLedgerLoc : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvLedgerLoc.rpt"
End Class

''' <summary>Shown by frmRptInvLedgerLoc.</summary>
Public Class crInvLedgerLocSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvLedgerLocSum.rpt"
End Class

''' <summary>Shown by frmRptInvLedger.</summary>
Public Class crInvLedgerSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvLedgerSum.rpt"
End Class

''' <summary>Shown by frmRptInvNeg.</summary>
Public Class crInvNeg : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvNeg.rpt"
End Class

''' <summary>Shown by frmRptInvNeg.</summary>
Public Class crInvNegDT : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvNegDT.rpt"
End Class

''' <summary>Shown by frmRptInvPricelistTracking.</summary>
Public Class crInvPricelistTracking : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvPricelistTracking.rpt"
End Class

''' <summary>Shown by frmRptInvPricing.</summary>
Public Class crInvPricing : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvPricing.rpt"
End Class

''' <summary>Shown by frmRptInvQty.</summary>
Public Class crInvQty : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvQty.rpt"
End Class

''' <summary>Shown by frmRptInvQty.</summary>
Public Class crInvQtySum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvQtySum.rpt"
End Class

''' <summary>Shown by frmRptInvQtyLoc.</summary>
Public Class crInvQtySumLoc : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvQtySumLoc.rpt"
End Class

''' <summary>Shown by frmMain_Inventory and frmRptInvSales.</summary>
Public Class crInvSales : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvSales.rpt"
End Class

''' <summary>Shown by frmRptInvSales.</summary>
Public Class crInvSalesSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvSalesSummary.rpt"
End Class

''' <summary>Shown by frmRptInvSyn.</summary>
Public Class crInvSyn : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvSyn.rpt"
End Class

''' <summary>Shown by frmRptInvSynLocSum.</summary>
Public Class crInvSynLocSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvSynLocSum.rpt"
End Class

''' <summary>Shown by frmRptInvSyn and frmRptInvSynLoc.</summary>
Public Class crInvSynSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvSynSum.rpt"
End Class

''' <summary>Shown by frmMain_Inventory and frmRptInvTrans.</summary>
Public Class crInvTrans : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvTrans.rpt"
End Class

''' <summary>Shown by frmRptInvTrans.</summary>
Public Class crInvTransSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvTransSummary.rpt"
End Class

''' <summary>Shown by frmRptListInvServ.</summary>
Public Class crListInventory : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crListInventory.rpt"
End Class

''' <summary>Shown by frmRptInvCount.</summary>
Public Class crStockCountSheets : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crStockCountSheets.rpt"
End Class

#End Region
