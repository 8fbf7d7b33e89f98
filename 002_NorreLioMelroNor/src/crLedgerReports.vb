Imports CrystalDecisions.CrystalReports.Engine

' The general ledger report classes, as the report designer generates one for each .rpt file. The
' Crystal stand-in draws no layout: ResourceName only names the listing that the viewer, export and
' print show of the data handed to SetDataSource.

#Region " Ledger reports "

''' <summary>Shown by frmRptBalSheet.</summary>
Public Class crBalSheet : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crBalSheet.rpt"
End Class

''' <summary>Shown by frmRptBalSheetComp.</summary>
Public Class crBalSheetComp : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crBalSheetComp.rpt"
End Class

''' <summary>Shown by frmRptBudgetIncome.</summary>
Public Class crBudgetIncome : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crBudgetIncome.rpt"
End Class

''' <summary>Shown by frmRptBudgets.</summary>
Public Class crBudgets : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crBudgets.rpt"
End Class

''' <summary>Shown by frmRptCenterAlloc.</summary>
Public Class crCenterAllocDT : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCenterAllocDT.rpt"
End Class

''' <summary>Shown by frmRptCenterAlloc.</summary>
Public Class crCenterAllocSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCenterAllocSum.rpt"
End Class

''' <summary>Shown by frmRptCenterIncome.</summary>
Public Class crCenterIncomeDT : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCenterIncomeDT.rpt"
End Class

''' <summary>Shown by frmRptCenterIncomeMulti.</summary>
Public Class crCenterIncomeMulti : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCenterIncomeMulti.rpt"
End Class

''' <summary>Shown by frmRptCenterIncome.</summary>
Public Class crCenterIncomeSum : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCenterIncomeSum.rpt"
End Class

''' <summary>Shown by frmRptCenterMisAlloc.</summary>
Public Class crCenterMisAlloc : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCenterMisAlloc.rpt"
End Class

''' <summary>Shown by frmRptCentersCompare.</summary>
Public Class crCentersCompare : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crCentersCompare.rpt"
End Class

''' <summary>Shown by CachedcrDeposits and frmDepositSlips.</summary>
Public Class crDeposits : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crDeposits.rpt"
End Class

''' <summary>Shown by frmRptDocTrans.</summary>
Public Class crDocTrans : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crDocTrans.rpt"
End Class

''' <summary>Shown by frmMain_Ledger and frmRptGeneral.</summary>
Public Class crGeneral : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crGeneral.rpt"
End Class

''' <summary>Shown by frmRptIncome.</summary>
Public Class crIncome : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crIncome.rpt"
End Class

''' <summary>Shown by frmRptIncomeComp.</summary>
Public Class crIncomeComp : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crIncomeComp.rpt"
End Class

''' <summary>Shown by frmRptIncomeGP.</summary>
Public Class crIncomeGP : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crIncomeGP.rpt"
End Class

''' <summary>Shown by frmRptIncomeMini.</summary>
Public Class crIncomeMini : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crIncomeMini.rpt"
End Class

''' <summary>Shown by frmRptIncomeMulti.</summary>
Public Class crIncomeMulti : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crIncomeMulti.rpt"
End Class

''' <summary>Shown by clFormJEReport and frmMain_Ledger and frmRptJournalEnt.</summary>
Public Class crJournalEnt : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crJournalEnt.rpt"
End Class

''' <summary>Shown by frmRptListAccounts.</summary>
Public Class crListAccounts : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crListAccounts.rpt"
End Class

''' <summary>Shown by frmRptListAcctSets.</summary>
Public Class crListAcctSets : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crListAcctSets.rpt"
End Class

''' <summary>Shown by frmRptListCenters.</summary>
Public Class crListCenters : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crListCenters.rpt"
End Class

''' <summary>Shown by frmRptTaxes.</summary>
Public Class crTaxDetail : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crTaxDetail.rpt"
End Class

''' <summary>Shown by frmRptTaxes.</summary>
Public Class crTaxDetailInv : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crTaxDetailInv.rpt"
End Class

''' <summary>Shown by frmRptTaxes.</summary>
Public Class crTaxSummary : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crTaxSummary.rpt"
End Class

''' <summary>Shown by frmRptTaxes.</summary>
Public Class crTaxSummaryCodes : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crTaxSummaryCodes.rpt"
End Class

''' <summary>Shown by frmRptTrialBal.</summary>
Public Class crTrialBal : Inherits ReportClass
    Public Overrides Property ResourceName As String = "crTrialBal.rpt"
End Class

#End Region
