Imports CrystalDecisions.CrystalReports.Engine

' The sales and receivables report classes, as the report designer generates one for each .rpt file. The
' Crystal stand-in draws no layout: ResourceName only names the listing that the viewer, export and
' print show of the data handed to SetDataSource.

#Region " Sales reports "

''' <summary>Shown by frmRptCashUp.</summary>
Public Class crCashUp : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCashUp.rpt"
End Class

''' <summary>Shown by frmRptClosedSO.</summary>
Public Class crClosedSO : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crClosedSO.rpt"
End Class

''' <summary>Shown by frmRptClosedSO.</summary>
Public Class crClosedSOSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crClosedSOSum.rpt"
End Class

''' <summary>Shown by frmRptCustAged.</summary>
Public Class crCustAged : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustAged.rpt"
End Class

''' <summary>Shown by frmRptCustAgedCS.</summary>
Public Class crCustAgedCS : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustAgedCS.rpt"
End Class

''' <summary>Shown by frmRptCustAged.</summary>
Public Class crCustAgedG : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustAgedG.rpt"
End Class

''' <summary>Shown by frmRptCustAgedR.</summary>
Public Class crCustAgedR : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustAgedR.rpt"
End Class

''' <summary>Shown by frmRptCustAgedR.</summary>
Public Class crCustAgedRG : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustAgedRG.rpt"
End Class

''' <summary>Shown by frmRptCustAgedR.</summary>
Public Class crCustAgedRGSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustAgedRGSum.rpt"
End Class

''' <summary>Shown by frmRptCustAgedR.</summary>
Public Class crCustAgedRSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustAgedRSum.rpt"
End Class

''' <summary>Shown by CachedcrCustAgedSummary and frmRptCustAged.</summary>
Public Class crCustAgedSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustAgedSummary.rpt"
End Class

''' <summary>Shown by CachedcrCustAgedSummaryG and frmRptCustAged.</summary>
Public Class crCustAgedSummaryG : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustAgedSummaryG.rpt"
End Class

''' <summary>Shown by CachedcrCustPricelist and frmRptCustPricelist.</summary>
Public Class crCustPricelist : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustPricelist.rpt"
End Class

''' <summary>Shown by CachedcrCustSales and frmRptCustSales.</summary>
Public Class crCustSales : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustSales.rpt"
End Class

''' <summary>Shown by CachedcrCustSalesSummary and frmRptCustSales.</summary>
Public Class crCustSalesSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustSalesSummary.rpt"
End Class

''' <summary>Shown by frmRptCustTrans.</summary>
Public Class crCustTran : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCustTran.rpt"
End Class

''' <summary>Shown by frmRptGPbyInv.</summary>
Public Class crInvoiceGP : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvoiceGP.rpt"
End Class

''' <summary>Shown by frmRptGPbyInv.</summary>
Public Class crInvoiceGPSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvoiceGPSum.rpt"
End Class

''' <summary>Shown by frmRptListCustomers.</summary>
Public Class crListCustomers : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crListCustomers.rpt"
End Class

''' <summary>Shown by frmRptListSalesPersons.</summary>
Public Class crListSalesPersons : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crListSalesPersons.rpt"
End Class

''' <summary>Shown by CachedcrOpenQU and frmRptOpenQU.</summary>
Public Class crOpenQU : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crOpenQU.rpt"
End Class

''' <summary>Shown by frmRptOrigInv.</summary>
Public Class crOrigInv : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crOrigInv.rpt"
End Class

''' <summary>Shown by frmRptPendingSO.</summary>
Public Class crPendingSO : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPendingSO.rpt"
End Class

''' <summary>Shown by frmRptPendingSO.</summary>
Public Class crPendingSOSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPendingSOSummary.rpt"
End Class

''' <summary>Shown by frmRptPersonsMiss.</summary>
Public Class crPersonsMiss : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPersonsMiss.rpt"
End Class

''' <summary>Shown by frmRptPersonsPerf.</summary>
Public Class crPersonsPerf : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPersonsPerf.rpt"
End Class

''' <summary>Shown by frmRptPersonsPerf.</summary>
Public Class crPersonsPerfAdj : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPersonsPerfAdj.rpt"
End Class

''' <summary>Shown by frmRptPersonsPerf.</summary>
Public Class crPersonsPerfG : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPersonsPerfG.rpt"
End Class

''' <summary>Shown by frmRptPersonsPerf.</summary>
Public Class crPersonsPerfGSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPersonsPerfGSum.rpt"
End Class

''' <summary>Shown by frmRptPersonsPerf.</summary>
Public Class crPersonsPerfSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPersonsPerfSum.rpt"
End Class

''' <summary>Shown by frmRptPersonsSales.</summary>
Public Class crPersonsSales : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPersonsSales.rpt"
End Class

''' <summary>Shown by frmRptPersonsSales.</summary>
Public Class crPersonsSalesSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPersonsSalesSum.rpt"
End Class

''' <summary>Shown by frmRptSalesTrendsC.</summary>
Public Class crSalesTrendsCa : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crSalesTrendsCa.rpt"
End Class

''' <summary>Shown by frmRptSalesTrendsC.</summary>
Public Class crSalesTrendsG : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crSalesTrendsG.rpt"
End Class

''' <summary>Shown by frmRptSalesTrendsC.</summary>
Public Class crSalesTrendsR : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crSalesTrendsR.rpt"
End Class

''' <summary>Shown by frmRptSMSLog.</summary>
Public Class crSMSLog : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crSMSLog.rpt"
End Class

#End Region
