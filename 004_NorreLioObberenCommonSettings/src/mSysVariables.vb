Public Module mSysVariables

    ''' <summary>
    ''' FiscalPeriod reads only the month of this date to number the periods; its year and day do
    ''' not matter there.
    ''' </summary>
    Public dteCurrentYearBegan As Date
    Public dteEarliestAllowed As Date
    Public dteMaximumAllowed As Date
    Public dteCurrentYearEnds As Date
    ''' <summary>
    ''' FiscalPeriodLY numbers last year's periods from this date's month alone.
    ''' </summary>
    Public dteLYStarted As Date
    Public dteLYEnded As Date
    Public dteSessionDate As Date
    Public blnInvAdjDisallowed As Boolean

    Public PL_RegisteredCompanyName As String 'Name of company as registered to user; shows in help window.
    Public PL_CurrentCompanyName As String 'Name of company currently in use
    Public PL_CompanyDBGUID As Object 'or "" used as paramet for retrieving the correct infor from the user-db
    Public Const PL_DemoTransCount As Integer = 250 'For the demo version, max transes allowed to be entered per period
    Public PL_UserSettings As clUserSet  'Class that holds user-level settings
    Public PL_JournalConsolidation As PL_LedgerConsolidationMode 'Used when SJ or CD ledgers are posted to general ledger - consolidated in one go or by ind. doc?
    Public PL_VPNModeOn As Boolean = False

    Public PL_LogoAPOrders As Boolean
    Public PL_LogoAPQuotes As Boolean
    Public PL_LogoAPBulkRFQs As Boolean
    Public PL_LogoAPPayments As Boolean
    Public PL_LogoARInvoices As Boolean
    Public PL_LogoAROrders As Boolean
    Public PL_LogoARQuotes As Boolean
    Public PL_LogoARFreehandQuotes As Boolean
    Public PL_LogoARReceipts As Boolean
    Public PL_LogoARCollectionLetters As Boolean
    Public PL_LogoARCustomerStatements As Boolean
    Public PL_LogoARSalesStatements As Boolean
    Public PL_LogoAPPaymentApprovals As Boolean

    Public PL_InstallKey As String = ""
    Public PL_CurrentConnectionString As String
    ''' <summary>
    ''' Defaults to UK English, which GetCurrentDictionaryFileName maps to Spell_en-GB.dct.
    ''' </summary>
    Public PL_CurrentSpellCheckDictionary As PL_SpellCheckMode = PL_SpellCheckMode.EnglishUnitedKingdom
End Module
