Imports CrystalDecisions.CrystalReports.Engine

' The purchases and payables report classes, as the report designer generates one for each .rpt file. The
' Crystal stand-in draws no layout: ResourceName only names the listing that the viewer, export and
' print show of the data handed to SetDataSource.

#Region " Purchase reports "

''' <summary>Shown by frmRptListVendors.</summary>
Public Class crListVendors : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crListVendors.rpt"
End Class

''' <summary>Shown by frmRptPendingPO.</summary>
Public Class crPendingPO : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPendingPO.rpt"
End Class

''' <summary>Shown by frmRptPendingPO.</summary>
Public Class crPendingPOSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPendingPOSummary.rpt"
End Class

''' <summary>Shown by frmRptPendingPQ.</summary>
Public Class crPendingPQ : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPendingPQ.rpt"
End Class

''' <summary>Shown by frmRptPendingPQ.</summary>
Public Class crPendingPQSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crPendingPQSummary.rpt"
End Class

''' <summary>Shown by frmRptVendorAged.</summary>
Public Class crVendorAged : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crVendorAged.rpt"
End Class

''' <summary>Shown by frmRptVendorAgedR.</summary>
Public Class crVendorAgedR : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crVendorAgedR.rpt"
End Class

''' <summary>Shown by frmRptVendorAgedR.</summary>
Public Class crVendorAgedRG : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crVendorAgedRG.rpt"
End Class

''' <summary>Shown by frmRptVendorAgedR.</summary>
Public Class crVendorAgedRGSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crVendorAgedRGSum.rpt"
End Class

''' <summary>Shown by frmRptVendorAgedR.</summary>
Public Class crVendorAgedRSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crVendorAgedRSum.rpt"
End Class

''' <summary>Shown by frmRptVendorAged.</summary>
Public Class crVendorAgedSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crVendorAgedSummary.rpt"
End Class

''' <summary>Shown by frmRptVendorPurch.</summary>
Public Class crVendorPurch : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crVendorPurch.rpt"
End Class

''' <summary>Shown by frmRptVendorPurch.</summary>
Public Class crVendorPurchSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crVendorPurchSummary.rpt"
End Class

''' <summary>Shown by frmRptVendorTrans.</summary>
Public Class crVendorTran : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crVendorTran.rpt"
End Class

#End Region
