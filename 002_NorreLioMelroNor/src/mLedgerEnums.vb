' The names the ledger browser (frmMain_Ledger) groups accounts and titles journals by. Each value
' is the number stored in the database, taken from the enums that write it, so the two can't drift.

''' <summary>
''' tblAccounts.intAccType, as 004's PL_AccountType numbers it.
''' </summary>
Friend Enum PL_AccountTypeEnum
    Asset = mEnums.PL_AccountType.Asset
    Liability = mEnums.PL_AccountType.Liability
    Equity = mEnums.PL_AccountType.Equity
    Revenue = mEnums.PL_AccountType.Revenue
    Expense = mEnums.PL_AccountType.Expense
End Enum

''' <summary>
''' The tblAccounts.intAccClass codes of expense accounts that get their own group, as
''' frmAccountClassPicker and AccountClass number them.
''' </summary>
Friend Enum PL_AccountClassTypeEnum
    CostOfSales = PL_AccountClass.CostOfSales
    Interest = PL_AccountClass.Interest
    Tax = PL_AccountClass.Tax
End Enum

''' <summary>
''' tblJournal.intEntryType values the ledger browser tells apart.
''' </summary>
Friend Enum PL_AccountEntryTypeEnum
    v_ENTRY_RPJOURNAL = clGLEntry.JournalEntryType.aecjet_ReceiptPaymentJournal
End Enum
