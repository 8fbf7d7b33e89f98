''' <summary>
''' The PL_* enumerations shared by the settings library and the main program. Many values are
''' stored in, or compared with, database columns and combo indexes, so each value is the number
''' the callers read or write. The callers name some values in more than one way; those names are
''' kept as members with the same value.
''' </summary>
Public Module mEnums

#Region "Accounts"
    ''' <summary>
    ''' The leading digit of an 8-digit account number and tblAccounts.intAccType (5 = expense in
    ''' the summary queries); AccountLegend maps 1 to 5 to the same names. Centre allocation reads
    ''' only revenue and expense lines, and treats I as the revenue side and B as the other.
    ''' </summary>
    Public Enum PL_AccountType
        Asset = 1
        Liability = 2
        Equity = 3
        Revenue = 4
        Expense = 5
        PL_AT_Asset = 1
        PL_AT_Liability = 2
        PL_AT_Equity = 3
        PL_AT_Revenue = 4
        PL_AT_Expense = 5
        INCOME = 4
        EXPENDITURE = 5
        RevenueType = 4
        ExpenseType = 5
        I = 4
        B = 5
    End Enum

    ''' <summary>
    ''' The cboGLConsolidation item order, which frmCompanyOptions casts from SelectedIndex.
    ''' </summary>
    Public Enum PL_LedgerConsolidationMode
        ConsolidateAll = 0
        JournalsNotConsolidated = 1
        NotConsolidated = 2
    End Enum

    ''' <summary>
    ''' Values 0 to 27 stand for the 1st to the 28th, which GetStatementDate reads as numbers, so the
    ''' last day of the month comes after them.
    ''' </summary>
    Public Enum PL_TermsStatementDateIs
        LastDay = 28
    End Enum

    ''' <summary>
    ''' tblCustRpt.intModule; it is saved from the module combo's index, in the order frmCustomReports
    ''' lists the modules.
    ''' </summary>
    Public Enum PL_CustomReportModules
        CRM_GeneralLedger = 0
        CRM_AccountsPayable = 1
        CRM_AccountsReceivable = 2
        CRM_Inventory = 3
        Ledger = 0
        Inventory = 3
    End Enum
#End Region

#Region "Customers and vendors"
    ''' <summary>
    ''' tblCustomers/tblVendors.intDelMethod, saved from a combo holding Print then E-Mail. None and
    ''' CollectionByDepot are the cleared form's state, which must be neither.
    ''' </summary>
    Public Enum PL_DelMethod
        Print = 0
        Email = 1
        None = 2
        CollectionByDepot = 3
        del_Print = 0
        del_Email = 1
    End Enum

    ''' <summary>
    ''' tblCustTrans.intTransType: the queries take 1 as invoices and 2 as deposits.
    ''' </summary>
    Public Enum PL_CustTransType
        Invoice = 1
        aectt_Deposit = 2
    End Enum

    ''' <summary>
    ''' tblCustTransDT.intTransType: 1 is the document's own line (invoice or deposit), 2 a receipt
    ''' applied to it and 3 a discount, as frmReceipts and frmRptCustTrans read them.
    ''' </summary>
    Public Enum PL_CustTransDTType
        Invoice = 1
        CustomerInvoice = 1
        aectdt_Deposit = 1
        aectdt_Payment = 2
        aectdt_Discount = 3
    End Enum

    ''' <summary>
    ''' tblVendTrans.intTransType: 1 is an invoice, 2 a deposit (prepayment).
    ''' </summary>
    Public Enum PL_VendTransType
        Invoice = 1
        Deposit = 2
        eInvoice = 1
        ePrePayment = 2
    End Enum

    ''' <summary>
    ''' tblVendTransDT.intTransType, numbered like the customer detail lines.
    ''' </summary>
    Public Enum PL_VendTransDTType
        Charge = 1
        Deposit = 1
        eInvoice = 1
        PartialPayment = 2
        ePayment = 2
        DiscountTaken = 3
    End Enum

    ''' <summary>
    ''' intPaidBy, saved from the payment combo (On Account, Cash, Cheque, EFT, Credit Card); 0 is a
    ''' credit sale or purchase in the summary ratios.
    ''' </summary>
    Public Enum PL_PurchSalesPaidBy
        Account = 0
        Cash = 1
        Cheque = 2
        EFT = 3
        CreditCard = 4
    End Enum

    ''' <summary>
    ''' The user's entry mode for sales and purchases, kept in clUserSet. 0 lists items, services
    ''' and journals together, which is also what the forms do for any unknown value.
    ''' </summary>
    Public Enum PL_PurchSalesModeType
        AllCombined = 0
        Inventory = 1
        Services = 2
        Journal = 3
        Combined = 0
        Service = 2
        Non_Inventory = 2
        PL_ItemOnlyMode = 1
        PL_ServicesOnlyMode = 2
        PL_JournalOnlyMode = 3
    End Enum
#End Region

#Region "Company options"
    ''' <summary>
    ''' tblCoOpts.intProcessDocs/intProcessDocsP. The options form stores the four choices as 0 to 3
    ''' (standard or quick item search, each parking on quantity or wrapping to the next line); the
    ''' sales and purchase grids name the same four values after what they do.
    ''' </summary>
    Public Enum PL_Processing
        PL_Normal = 0
        PL_Analytic = 1
        PL_WithoutPosting = 2
        PL_WithoutPostingFromTrns = 3
        ByUser = 0
        ByLine = 1
        ByDocument = 2
        Continuous = 3
        EntryAndValidationByColumn = 0
        EntryAndValidationByLine = 1
        ValidationByColumn = 2
        ValidationByLine = 3
        PL_ManualEntry = 1
        PL_ScanEntry = 2
        PL_ManualCheckOptions = 3
        eAuto = 0
        SpreadsheetView = 0
        eProcess = 2
        CardView = 2
    End Enum

    ''' <summary>
    ''' tblCoOpts.intRefChk; any value but 0 makes the sales form look for duplicate references.
    ''' </summary>
    Public Enum PL_RefCheck
        PL_None = 0
        PL_Warning = 1
        PL_Error = 2
        Alert = 1
        Enforce = 2
    End Enum

    ''' <summary>
    ''' tblCoOpts.intRefReq: what a blank reference does.
    ''' </summary>
    Public Enum PL_RefReq
        PL_Allow = 0
        PL_Warning = 1
        PL_Error = 2
        Alert = 1
        Enforce = 2
    End Enum

    ''' <summary>
    ''' tblCoOpts.intSpellMode, cast from the cboSpellMode index (UK English first, then Disabled).
    ''' The forms name the disabled value in several ways.
    ''' </summary>
    Public Enum PL_SpellCheckMode
        EnglishUnitedKingdom = 0
        None = 1
        EnglishAustralia = 2
        EnglishCanada = 3
        EnglishUnitedStates = 4
        NoDictionary = 1
        PL_SpellCheckOff = 1
        [Nothing] = 1
        pl_spChkNone = 1
        SystemInternalDict = 1
        ApplicationSpecific = 1
        ManagementReporter = 1
    End Enum
#End Region

#Region "Inventory"
    ''' <summary>
    ''' tblInv.intType: the lists query 1 for stock items, 4 for services and leave out 5, the cost
    ''' items linked to expense accounts.
    ''' </summary>
    Public Enum PL_InvItemType
        Stock = 1
        Service = 4
        Cost = 5
    End Enum

    ''' <summary>
    ''' tblInvLoc.intType: 0 is a warehouse (the only type that can be a default location), then
    ''' in-transit and repairs in the order of the location icons.
    ''' </summary>
    Public Enum PL_InvLocationTypes
        Warehouse = 0
        InTransit = 1
        Repairs = 2
        Truck = 1
        Repair = 2
        Job = 2
    End Enum

    ''' <summary>
    ''' tblInvTracking.intModule, where the reports take 2 as sales; stock set-up is a module of its
    ''' own.
    ''' </summary>
    Public Enum PL_InvTrackingModuleTypes
        StockSetup = 9
    End Enum
#End Region

End Module
