' The general ledger report datasets, typed as the designer would have generated them from their
' schemas: each table with its columns in the order the forms fill them by position (dsReport
' gives each column its type from the prefix of its name).

#Region " Ledger datasets "

''' <summary>Balance sheet, income statement and gross profit lines: one row per account, its class, the subtotal flag and amount that close a group, and the section it prints in.</summary>
Public Class dsBalSheet : Inherits dsReport
    Public ReadOnly Property tblBalSheet As DataTable = AddTable("tblBalSheet", "intGLNumber strDesc intAccType intGroupCode decBalance strAccClass intAccClass intSubTotal decSubTotal intSection")
End Class

''' <summary>Comparative balance sheet: each account with the balances of both chosen dates and a subtotal flag and amount for each.</summary>
Public Class dsBalSheetComp : Inherits dsReport
    Public ReadOnly Property tblBalSheet As DataTable = AddTable("tblBalSheet", "intGLNumber strDesc intAccType intGroupCode decBalance1 decBalance2 strAccClass intAccClass intSubTotal1 decSubTotal1 intSubTotal2 decSubTotal2")
End Class

''' <summary>Income statement against budget: actual movement and budget total per account for the chosen range.</summary>
Public Class dsBudgetIncome : Inherits dsReport
    Public ReadOnly Property tblBudget As DataTable = AddTable("tblBudget", "intGLNumber strDesc intAccType intGroupCode decActual decBudget strAccClass intAccClass intSection")
End Class

''' <summary>Budget listing: the twelve period budgets of each chosen account.</summary>
Public Class dsBudgets : Inherits dsReport
    Public ReadOnly Property tblBudgets As DataTable = AddTable("tblBudgets", "strGLNumber strDesc intAccType decPeriod1 decPeriod2 decPeriod3 decPeriod4 decPeriod5 decPeriod6 decPeriod7 decPeriod8 decPeriod9 decPeriod10 decPeriod11 decPeriod12")
End Class

''' <summary>Center allocation summary: the amount each center drew per account.</summary>
Public Class dsCenterAllocSum : Inherits dsReport
    Public ReadOnly Property tblCenterAlloc As DataTable = AddTable("tblCenterAlloc", "strCenter intGLNumber strDesc decAmount")
End Class

''' <summary>Center allocation detail: a balance-forward row, then each journal line allocated to the center.</summary>
Public Class dsCenterAlloc : Inherits dsReport
    Public ReadOnly Property tblCenterAlloc As DataTable = AddTable("tblCenterAlloc", "strCenter intGLNumber strDesc dteJournalDate strSource strComment lngJourID decAmount")
End Class

''' <summary>Center income statement summary: each center's amount per income and expense account.</summary>
Public Class dsCenterIncomeSum : Inherits dsReport
    Public ReadOnly Property tblCenterAlloc As DataTable = AddTable("tblCenterAlloc", "strCenter intAccType intGLNumber strDesc decAmount")
End Class

''' <summary>Center income statement detail: per center and account a balance-forward row and its journal lines.</summary>
Public Class dsCenterIncome : Inherits dsReport
    Public ReadOnly Property tblCenterAlloc As DataTable = AddTable("tblCenterAlloc", "strCenter intAccType intGLNumber strDesc dteJournalDate strSource strComment lngJourID decAmount")
End Class

''' <summary>Center income statement by month: one amount per center, account and month.</summary>
Public Class dsCenterIncomeMulti : Inherits dsReport
    Public ReadOnly Property tblIncome As DataTable = AddTable("tblIncome", "strCenter intAccType strAccount dtePeriod decAmount")
End Class

''' <summary>Documents whose journals touch center accounts but carry no center allocation.</summary>
Public Class dsCenterMisAlloc : Inherits dsReport
    Public ReadOnly Property tblCentDocs As DataTable = AddTable("tblCentDocs", "strDocID lngJourID dteJournalDate strUserName strName")
End Class

''' <summary>Center actuals against the center's revenue and expense budgets.</summary>
Public Class dsCentersCompare : Inherits dsReport
    Public ReadOnly Property tblCenterAlloc As DataTable = AddTable("tblCenterAlloc", "strCenter intAccType intGLNumber strDesc decActual decBudget")
End Class

''' <summary>Document transactions register: invoices, receipts, purchases and payments in one list.</summary>
Public Class dsDocTrans : Inherits dsReport
    Public ReadOnly Property tblDocTrans As DataTable = AddTable("tblDocTrans", "strType strDocID dteSystemDate dteJournalDate strUserName lngJourID strName decAmount")
End Class

''' <summary>General ledger: per account a balance-forward row, then its journal lines with the running balance.</summary>
Public Class dsGeneral : Inherits dsReport
    Public ReadOnly Property tblGeneral As DataTable = AddTable("tblGeneral", "intRecCount intAccType intGLNumber strDesc dteJournalDate strComment strSource lngJourID decDebits decCredits decBalance")
End Class

''' <summary>Comparative income statement: each account's movement in both ranges with a subtotal flag and amount for each.</summary>
Public Class dsIncomeComp : Inherits dsReport
    Public ReadOnly Property tblIncome As DataTable = AddTable("tblIncome", "intGLNumber strDesc intAccType intGroupCode decBalance1 decBalance2 strAccClass intAccClass intSubTotal1 decSubTotal1 intSubTotal2 decSubTotal2 intSection")
End Class

''' <summary>Short income statement of the chosen revenue and expense accounts.</summary>
Public Class dsIncomeMini : Inherits dsReport
    Public ReadOnly Property tblIncomeMini As DataTable = AddTable("tblIncomeMini", "intGLNumber strDesc intAccType intGroupCode decBalance strAccClass intAccClass intSubTotal decSubTotal")
End Class

''' <summary>Income statement by month: one amount per account and month, with the section it prints in.</summary>
Public Class dsIncomeMulti : Inherits dsReport
    Public ReadOnly Property tblIncome As DataTable = AddTable("tblIncome", "intAccType strAccount dtePeriod decAmount intSection")
End Class

''' <summary>Journal entries: the debit and credit lines of each journal.</summary>
Public Class dsJournalEnt : Inherits dsReport
    Public ReadOnly Property tblJournalEnt As DataTable = AddTable("tblJournalEnt", "dteJournalDate lngJourID strSource strComment intGLNumber strDesc decDebits decCredits")
End Class

''' <summary>Account sets listing: each set with its four linked accounts and their names.</summary>
Public Class dsListAcctSets : Inherits dsReport
    Public ReadOnly Property tblAcctSets As DataTable = AddTable("tblAcctSets", "strAcctSet strDesc blnService blnInactive intGLAsset strGLAssetDesc intGLRevenue strGLRevenueDesc intGLExpCOGS strGLExpCOGSDesc intGLVariance strGLVarianceDesc")
End Class

''' <summary>Centers listing: the five levels of each center and its budget flags.</summary>
Public Class dsListCenters : Inherits dsReport
    Public ReadOnly Property tblCenters As DataTable = AddTable("tblCenters", "strLvl1 strLvl2 strLvl3 strLvl4 strLvl5 bitBudgetR bitBudgetE bitInactive")
End Class

''' <summary>Tax detail: each tax line of each document with the amount subject to it.</summary>
Public Class dsTaxDetail : Inherits dsReport
    Public ReadOnly Property tblTax As DataTable = AddTable("tblTax", "strTaxName intStatus bitRefundable intType dteJournalDate strDocument decAmtSubTax decTaxAmt decTotOthTax lngTaxID")
End Class

''' <summary>Tax detail by document: each taxed document with its amount, tax and total.</summary>
Public Class dsTaxDetailInv : Inherits dsReport
    Public ReadOnly Property tblTax As DataTable = AddTable("tblTax", "intType dteJournalDate strDocNumber strVendCustName decAmount decVAT decTotal")
End Class

''' <summary>Tax summary: totals per tax name, status and type.</summary>
Public Class dsTaxSum : Inherits dsReport
    Public ReadOnly Property tblTax As DataTable = AddTable("tblTax", "strTaxName intStatus bitRefundable intType decAmtSubTax decTaxAmt decTotOthTax")
End Class

''' <summary>Tax summary per tax code.</summary>
Public Class dsTaxSumCodes : Inherits dsReport
    Public ReadOnly Property tblTax As DataTable = AddTable("tblTax", "strTaxName strTaxCode intStatus bitRefundable intType decAmtSubTax decTaxAmt decTotOthTax")
End Class

''' <summary>Trial balance: debit or credit balance of each account.</summary>
Public Class dsTrialBal : Inherits dsReport
    Public ReadOnly Property tblTrialBal As DataTable = AddTable("tblTrialBal", "intGLNumber strDesc decDebit decCredit intAccType")
End Class

#End Region
