Imports CrystalDecisions.CrystalReports.Engine

' The report classes of the printed inventory documents, as the report designer generates one for
' each .rpt file. The Crystal stand-in draws no layout: ResourceName only names the listing.

#Region " Inventory document reports "

''' <summary>Printed and previewed by frmInvAdjustments (dsInvAdj).</summary>
Public Class crInvAdj : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvAdj.rpt"
End Class

''' <summary>Printed and previewed by frmInvAssembly (dsInvAssbly).</summary>
Public Class crInvAssbly : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crInvAssbly.rpt"
End Class

#End Region
