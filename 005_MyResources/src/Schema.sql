-- Schema of an empty company database (SQL Server types), run by clDBOpts.NewDB.
-- Batches are separated by lines holding only GO; the runner sends each batch on its own.
-- Column order is the code's: SELECT * results are read by position and many INSERTs give no
-- column list. Keys only where the code relies on them: 2627 on tblInvoiceDoc, 547 on deleting a
-- tblInvLoc row that stock history still names, the list forms that show their dialog again when
-- the INSERT of a name already there fails, and the references that carry a rename of a customer,
-- vendor, sales person, account set, category or template into the tables that hold it. No rows
-- here; NewDB adds them.
CREATE TABLE [dbo].[tblAccountF] (
 intGLNumber int, strFileName nvarchar(255), dteModified datetime, strType nvarchar(255), intSize int,
 strUserName nvarchar(255), bitEnc bit, imgFile image)
GO
CREATE TABLE [dbo].[tblAccounts] (
 intGLNumber int NOT NULL PRIMARY KEY, strDesc nvarchar(50), intAccType int, intGroupCode int, intAccClass int,
 bitInactive bit, decOpenBalance decimal(19,4), decBalance decimal(19,4), decLYOpenBalance decimal(19,4),
 decLYEndBalance decimal(19,4), bitBank bit, bitRecon bit, bitInventory bit, bitBudget bit, bitUsed bit,
 bitUsedLY bit, bitLinkREarnings bit, bitLinkCEarnings bit, bitLinkAP bit, bitLinkPurDisc bit, bitLinkAR bit,
 bitLinkSalesDisc bit, bitLinkAssCosts bit, bitLinkAdjWriteOff bit, bitIsLinkedAccount bit, bitDefBank bit,
 bitLinkDeposit bit, bitLinkPrePay bit, strField1 nvarchar(50), strField2 nvarchar(50), strField3 nvarchar(50),
 strField4 nvarchar(50), strField5 nvarchar(50), strField6 nvarchar(50))
GO
CREATE TABLE [dbo].[tblAccountSets] (
 strAcctSet nvarchar(10) NOT NULL PRIMARY KEY, strDesc nvarchar(255), blnService bit, blnInactive bit, intGLAsset int,
 intGLRevenue int, intGLExpCOGS int, intGLVariance int)
GO
CREATE TABLE [dbo].[tblAccountsHist] (
 uidYearID uniqueidentifier, intGLNumber int, strDesc nvarchar(50), intAccType int, intGroupCode int,
 intAccClass int, bitInactive bit, decOpenBalance decimal(19,4), decBalance decimal(19,4),
 decLYOpenBalance decimal(19,4), decLYEndBalance decimal(19,4), bitBank bit, bitRecon bit, bitInventory bit,
 bitBudget bit, bitUsed bit, bitUsedLY bit, bitLinkREarnings bit, bitLinkCEarnings bit, bitLinkAP bit,
 bitLinkPurDisc bit, bitLinkAR bit, bitLinkSalesDisc bit, bitLinkAssCosts bit, bitLinkAdjWriteOff bit,
 bitIsLinkedAccount bit, bitDefBank bit, bitLinkDeposit bit, bitLinkPrePay bit, strField1 nvarchar(50),
 strField2 nvarchar(50), strField3 nvarchar(50), strField4 nvarchar(50), strField5 nvarchar(50),
 strField6 nvarchar(50))
GO
CREATE TABLE [dbo].[tblAccountsLY] (
 intGLNumber int, strDesc nvarchar(50), intAccType int, intGroupCode int, intAccClass int, bitInactive bit,
 decOpenBalance decimal(19,4), decBalance decimal(19,4), decLYOpenBalance decimal(19,4),
 decLYEndBalance decimal(19,4), bitBank bit, bitRecon bit, bitInventory bit, bitBudget bit, bitUsed bit,
 bitUsedLY bit, bitLinkREarnings bit, bitLinkCEarnings bit, bitLinkAP bit, bitLinkPurDisc bit, bitLinkAR bit,
 bitLinkSalesDisc bit, bitLinkAssCosts bit, bitLinkAdjWriteOff bit, bitIsLinkedAccount bit, bitDefBank bit,
 bitLinkDeposit bit, bitLinkPrePay bit, strField1 nvarchar(50), strField2 nvarchar(50), strField3 nvarchar(50),
 strField4 nvarchar(50), strField5 nvarchar(50), strField6 nvarchar(50))
GO
CREATE TABLE [dbo].[tblAccountsSec] (
 intGLNumber int, strUserName nvarchar(255))
GO
CREATE TABLE [dbo].[tblAcctBudgets] (
 intGLNumber int, decPeriod1 decimal(19,4), decPeriod2 decimal(19,4), decPeriod3 decimal(19,4),
 decPeriod4 decimal(19,4), decPeriod5 decimal(19,4), decPeriod6 decimal(19,4), decPeriod7 decimal(19,4),
 decPeriod8 decimal(19,4), decPeriod9 decimal(19,4), decPeriod10 decimal(19,4), decPeriod11 decimal(19,4),
 decPeriod12 decimal(19,4))
GO
CREATE TABLE [dbo].[tblAcctBudgetsLY] (
 intGLNumber int, decPeriod1 decimal(19,4), decPeriod2 decimal(19,4), decPeriod3 decimal(19,4),
 decPeriod4 decimal(19,4), decPeriod5 decimal(19,4), decPeriod6 decimal(19,4), decPeriod7 decimal(19,4),
 decPeriod8 decimal(19,4), decPeriod9 decimal(19,4), decPeriod10 decimal(19,4), decPeriod11 decimal(19,4),
 decPeriod12 decimal(19,4))
GO
CREATE TABLE [dbo].[tblAcctHist] (
 uidYearID uniqueidentifier, intFiscalYr int, dteYearStart datetime, dteYearEnd datetime)
GO
CREATE TABLE [dbo].[tblBankRecAccts] (
 intGLNumber int, intGLRevenue int, intGLExpense int)
GO
CREATE TABLE [dbo].[tblBankRecSum] (
 lngBRSumID bigint, intGLNumber int, dteStatementDate datetime, decOpenBalance decimal(19,4),
 decEndBalance decimal(19,4), dteDatePosted datetime, bitPosted bit, strUserName nvarchar(255))
GO
CREATE TABLE [dbo].[tblBankRecTrans] (
 lngBRTransID bigint, intGLNumber int, lngJourID bigint, intLineNum int, dteJournalDate datetime,
 intModule int, intTransType int, intPayType int, strCustVendGenInvID nvarchar(255), strSource nvarchar(255),
 strComment nvarchar(255), decAmount decimal(19,4), lngBRSumIDPostedTo bigint)
GO
CREATE TABLE [dbo].[tblBulletin] (
 strBulletin nvarchar(max))
GO
CREATE TABLE [dbo].[tblCenterEnt] (
 uidCenterID uniqueidentifier, lngJourID bigint, intLineNum int, decAmount decimal(19,4),
 decDebits decimal(19,4), decCredits decimal(19,4), strComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblCenterEntLY] (
 uidCenterID uniqueidentifier, lngJourID bigint, intLineNum int, decAmount decimal(19,4),
 decDebits decimal(19,4), decCredits decimal(19,4), strComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblCenters] (
 strLvl1 nvarchar(255), strLvl2 nvarchar(255), strLvl3 nvarchar(255), strLvl4 nvarchar(255),
 strLvl5 nvarchar(255), decOpenBalanceR decimal(19,4), decOpenBalanceE decimal(19,4), decBudProfit decimal(19,4),
 bitBudgetR bit, decPeriod1R decimal(19,4), decPeriod2R decimal(19,4), decPeriod3R decimal(19,4),
 decPeriod4R decimal(19,4), decPeriod5R decimal(19,4), decPeriod6R decimal(19,4), decPeriod7R decimal(19,4),
 decPeriod8R decimal(19,4), decPeriod9R decimal(19,4), decPeriod10R decimal(19,4), decPeriod11R decimal(19,4),
 decPeriod12R decimal(19,4), bitBudgetE bit, decPeriod1E decimal(19,4), decPeriod2E decimal(19,4),
 decPeriod3E decimal(19,4), decPeriod4E decimal(19,4), decPeriod5E decimal(19,4), decPeriod6E decimal(19,4),
 decPeriod7E decimal(19,4), decPeriod8E decimal(19,4), decPeriod9E decimal(19,4), decPeriod10E decimal(19,4),
 decPeriod11E decimal(19,4), decPeriod12E decimal(19,4), bitInactive bit,
 uidCenterID uniqueidentifier DEFAULT NEWID(), UNIQUE (strLvl1, strLvl2, strLvl3, strLvl4, strLvl5))
GO
CREATE TABLE [dbo].[tblCentersLY] (
 strLvl1 nvarchar(255), strLvl2 nvarchar(255), strLvl3 nvarchar(255), strLvl4 nvarchar(255),
 strLvl5 nvarchar(255), decOpenBalanceR decimal(19,4), decOpenBalanceE decimal(19,4), decBudProfit decimal(19,4),
 bitBudgetR bit, decPeriod1R decimal(19,4), decPeriod2R decimal(19,4), decPeriod3R decimal(19,4),
 decPeriod4R decimal(19,4), decPeriod5R decimal(19,4), decPeriod6R decimal(19,4), decPeriod7R decimal(19,4),
 decPeriod8R decimal(19,4), decPeriod9R decimal(19,4), decPeriod10R decimal(19,4), decPeriod11R decimal(19,4),
 decPeriod12R decimal(19,4), bitBudgetE bit, decPeriod1E decimal(19,4), decPeriod2E decimal(19,4),
 decPeriod3E decimal(19,4), decPeriod4E decimal(19,4), decPeriod5E decimal(19,4), decPeriod6E decimal(19,4),
 decPeriod7E decimal(19,4), decPeriod8E decimal(19,4), decPeriod9E decimal(19,4), decPeriod10E decimal(19,4),
 decPeriod11E decimal(19,4), decPeriod12E decimal(19,4), bitInactive bit, uidCenterID uniqueidentifier)
GO
CREATE TABLE [dbo].[tblCentersT] (
 strTemplate nvarchar(255) NOT NULL PRIMARY KEY, strDesc nvarchar(255), bitInactive bit)
GO
CREATE TABLE [dbo].[tblCentersTDT] (
 strTemplate nvarchar(255), uidCenterID uniqueidentifier, decPct decimal(19,4))
GO
CREATE TABLE [dbo].[tblCompany] (
 strName nvarchar(50), strStreet1 nvarchar(100), strStreet2 nvarchar(100), strCity nvarchar(50),
 strProvince nvarchar(50), strPostal nvarchar(20), strCountry nvarchar(50), strPhone1 nvarchar(50),
 strPhone2 nvarchar(50), strFax nvarchar(50), strEmail nvarchar(50), strCK nvarchar(50), strVAT nvarchar(50),
 dteLYStarted smalldatetime, dteLYEnded smalldatetime, dteYearStarts smalldatetime, dteYearEnds smalldatetime,
 dteEarliestTran smalldatetime, dtePeriodClose smalldatetime, imgLogo image, strCoSerial nvarchar(500),
 strCloudUsername nvarchar(500), strCloudPassword nvarchar(500))
GO
CREATE TABLE [dbo].[tblCompanyDisplayLogo] (
 strKey nvarchar(255), blnDisplayLogo bit)
GO
CREATE TABLE [dbo].[tblCompanyLoc] (
 strLocName nvarchar(255) NOT NULL PRIMARY KEY, strStreet1 nvarchar(100), strStreet2 nvarchar(100),
 strCity nvarchar(50), strProvince nvarchar(50), strPostal nvarchar(20))
GO
CREATE TABLE [dbo].[tblCoOpts] (
 bitReadReceipt bit, bitHighPriority bit, bitSendDirect bit, intRecPeriod1 int, intRecPeriod2 int,
 intRecPeriod3 int, decDiscPct decimal(19,4), intDiscDays int, intNetDays int, intPayPeriod1 int,
 intPayPeriod2 int, intPayPeriod3 int, strAutoINV nvarchar(255), strAutoSO nvarchar(255),
 strAutoQU nvarchar(255), strAutoPI nvarchar(255), strAutoPO nvarchar(255), intReqPay int, intReqRec int,
 intQuExp int, bitTransFuture bit, bitSessionFuture bit, bitCalRec bit, bitCalPay bit, bitSMSAuto bit,
 butAutoSMSQu bit, strAutoSMSQu nvarchar(500), bitAutoSMSSO bit, strAutoSMSSO nvarchar(500), bitAutoSMSInv bit,
 strAutoSMSInv nvarchar(500), bitInvRec bit, bitInvPay bit, bitNegInv bit, intRefChk int, intRefReq int,
 bitSortInvDesc bit, strAutoRQ nvarchar(255), bitUseCredit bit, decCreditAmt decimal(19,4), bitSendOutlook bit,
 strEmailFrom nvarchar(255), strSMTP nvarchar(255), bitSMTPAuth bit, strSMTPUser nvarchar(500),
 strSMTPPwd nvarchar(500), bitPCJournal bit, bitPCInvAdj bit, bitPCSales bit, bitPCPurch bit, bitJELinked bit,
 bitInvAdjAdmn bit, bitInvCNAdmin bit, bitInvSessOnly bit, intGLMode int, intSpellMode int, intProcessDocs int,
 intUnknown58 int, intProcessDocsP int, bitAutoApplyCreditNotes bit, intUnknown61 int,
 bitIsVendAttchEmailPassword bit, bitIsCustAttchEmailPassword bit)
GO
CREATE TABLE [dbo].[tblCubes] (
 strCubeName nvarchar(255), strViewName nvarchar(255), bitCustomCube bit, strViewDefinition nvarchar(max))
GO
CREATE TABLE [dbo].[tblCubeViews] (
 strViewName nvarchar(255), strSQLViewName nvarchar(255), strDesc nvarchar(255), bitCustomView bit)
GO
CREATE TABLE [dbo].[tblCustomerEx] (
 strCustName nvarchar(50), strTaxName nvarchar(255))
GO
CREATE TABLE [dbo].[tblCustomerF] (
 strCustName nvarchar(50), strFileName nvarchar(255), dteModified datetime, strType nvarchar(255), intSize int,
 strUserName nvarchar(255), bitEnc bit, imgFile image)
GO
CREATE TABLE [dbo].[tblCustomerLoc] (
 strCustName nvarchar(50), strLocName nvarchar(255), strStreet1 nvarchar(100), strStreet2 nvarchar(100),
 strCity nvarchar(50), strProvince nvarchar(50), strPostal nvarchar(20))
GO
CREATE TABLE [dbo].[tblCustomers] (
 strCustName nvarchar(50) NOT NULL PRIMARY KEY, strStreet1 nvarchar(100), strStreet2 nvarchar(100),
 strCity nvarchar(50), strProvince nvarchar(50), strPostal nvarchar(20), strPhone nvarchar(50),
 strCellPhone nvarchar(50), strFax nvarchar(50), strEmail nvarchar(50), strVAT nvarchar(50), strCK nvarchar(50),
 decBalDue decimal(19,4), decYTDPurch decimal(19,4), decOpenOrders decimal(19,4), decDiscPercent decimal(19,4),
 intDiscDays int, intNetDue int, intDelMethod int, bitCreditCtrl bit, decCreditLimit decimal(19,4),
 bitCreditHold bit, bitInactive bit, dteUpdated datetime, strContact nvarchar(100), strField1 nvarchar(50),
 strField2 nvarchar(50), strField3 nvarchar(50), strField4 nvarchar(50), strField5 nvarchar(50),
 strField6 nvarchar(50), strTaxCode nvarchar(2), dteSince datetime, strNotes nvarchar(4000),
 strPricelist nvarchar(20), uID uniqueidentifier, strEmailInv nvarchar(50), strEmailStat nvarchar(50))
GO
CREATE TABLE [dbo].[tblCustomerSales] (
 strCustName nvarchar(50), strSalesName nvarchar(50))
GO
CREATE TABLE [dbo].[tblCustPay] (
 lngCustPayID bigint, dteSystemDate datetime, dteJournalDate datetime, strUserName nvarchar(255),
 lngJourID bigint, strCustName nvarchar(50), strSource nvarchar(255), intBankAcct int, decAmount decimal(19,4),
 bitReversed bit, bitReversal bit, strComment nvarchar(255), intPayBy int, decDeposit decimal(19,4))
GO
CREATE TABLE [dbo].[tblCustRpt] (
 strName nvarchar(255) NOT NULL PRIMARY KEY, strDesc nvarchar(255), intModule tinyint, strPath nvarchar(500))
GO
CREATE TABLE [dbo].[tblCustTrans] (
 lngCustTrID bigint, strCustName nvarchar(50), dteSystemDate datetime, dteJournalDate datetime,
 strUserName nvarchar(255), strInvDocID nvarchar(255), strInvDepNumber nvarchar(255), strSoNumber nvarchar(255),
 intTransType int, decInvAmount decimal(19,4), decDiscAvail decimal(19,4), intDiscDaysFrmInv int)
GO
CREATE TABLE [dbo].[tblCustTransDT] (
 dteSystemDate datetime, dteJournalDate datetime, strUserName nvarchar(255), lngCustTrID bigint,
 lngCustPayID bigint, decAmount decimal(19,4), intTransType int, lngBankAcctID bigint,
 decAmtOwingAtTime decimal(19,4), bitReversed bit, dteIntDate datetime, lngID bigint IDENTITY(1,1) NOT NULL)
GO
CREATE TABLE [dbo].[tblCycles] (
 strCycName nvarchar(255) NOT NULL PRIMARY KEY, strReference nvarchar(255), dteLastProcDate datetime)
GO
CREATE TABLE [dbo].[tblCyclesC] (
 strCycName nvarchar(255), strCustName nvarchar(50))
GO
CREATE TABLE [dbo].[tblCyclesI] (
 strCycName nvarchar(255), strPartNumber nvarchar(255), strDesc nvarchar(255), decQty decimal(19,4),
 decPrice decimal(19,4))
GO
CREATE TABLE [dbo].[tblDeposits] (
 lngDepositID bigint, intGLNumber int, dteSystemDate datetime, dteJournalDate datetime, strUserName nvarchar(255),
 strSource nvarchar(255), strComment nvarchar(255), decCash decimal(19,4), decTotal decimal(19,4))
GO
CREATE TABLE [dbo].[tblDepositsDT] (
 lngDepositID bigint, lngCustPayID bigint, decAmount decimal(19,4))
GO
CREATE TABLE [dbo].[tblDepositSlipsD] (
 decDemon decimal(19,4), txtDenomName nvarchar(255))
GO
CREATE TABLE [dbo].[tblFiles] (
 strFileName nvarchar(255), dteModified datetime, strType nvarchar(255), intSize int, strUserName nvarchar(255),
 bitEnc bit, imgFile image)
GO
CREATE TABLE [dbo].[tblForms] (
 strPO nvarchar(500), strPI nvarchar(500), strQu nvarchar(500), strSO nvarchar(500), strIN nvarchar(500),
 strDN nvarchar(500), strST nvarchar(500), strRC nvarchar(500), strRM nvarchar(500), strRecEmail nvarchar(max),
 strPayEmail nvarchar(max), strCopy nvarchar(500), strDup nvarchar(500), strCarbon nvarchar(500),
 strOther nvarchar(500), strRQ nvarchar(500), bitGlobal bit, strMachine nvarchar(255), strSTBBF nvarchar(500),
 strColFrm1 nvarchar(500), strColFrm2 nvarchar(500), strColFrm3 nvarchar(500))
GO
CREATE TABLE [dbo].[tblFormsP] (
 strPO nvarchar(255), strPI nvarchar(255), strQu nvarchar(255), strSO nvarchar(255), strIN nvarchar(255),
 strDN nvarchar(255), strST nvarchar(255), strRC nvarchar(255), strRM nvarchar(255), strCopy nvarchar(255),
 strDup nvarchar(255), strCarbon nvarchar(255), strOther nvarchar(255), strRQ nvarchar(255),
 strMachine nvarchar(255), strSTBBF nvarchar(255), strColFrm1 nvarchar(255), strColFrm2 nvarchar(255),
 strColFrm3 nvarchar(255))
GO
CREATE TABLE [dbo].[tblHistoryOn] (
 blnHistoryOn bit)
GO
CREATE TABLE [dbo].[tblInv] (
 strPartNumber nvarchar(20) NOT NULL PRIMARY KEY, strDesc nvarchar(100), intType tinyint,
 strCategory nvarchar(20), strAcctSet nvarchar(10), intExpAcct int, decCostOnPO decimal(19,4), bitUseLPPOnPO bit,
 intReorderQty int, strBuyUnit nvarchar(15), strStockUnit nvarchar(15), decBuyToStock decimal(19,4),
 bitAllowPriceChg bit, dteDateLastSale datetime, dteLastPurchase datetime, decLastPPUnit decimal(19,4),
 dteLastUpdated datetime, bitUseBOM bit, intBOMQty int, strAddInfo nvarchar(200), bitInactive bit,
 decSumAvail decimal(19,4), decSumAlloc decimal(19,4), decSumOnHand decimal(19,4), decSumValue decimal(19,4),
 decSumOnOrder decimal(19,4), decSumOpenQty decimal(19,4), decSumOpenValue decimal(19,4),
 decSumValYearStart decimal(19,4), decSumQtyYearStart decimal(19,4), decSumAmtSoldYTD decimal(19,4),
 decSumAmtSoldLY decimal(19,4), decSumQtySoldYTD decimal(19,4), decSumQtySoldLY decimal(19,4),
 decSumCOGSYTD decimal(19,4), decSumCOGSLY decimal(19,4), intSumNumTransYTD bigint, intSumNumTransLY bigint,
 bitAutoBuild bit, strField1 nvarchar(50), strField2 nvarchar(50), strField3 nvarchar(50),
 strField4 nvarchar(50), strField5 nvarchar(50), strField6 nvarchar(50), strBarCode nvarchar(300))
GO
CREATE TABLE [dbo].[tblInvAdjDoc] (
 intAdjDocID int, strAdjDocID nvarchar(255), lngJourID bigint, dteSystemDate datetime, dteJournalDate datetime,
 strUserName nvarchar(255), strLocName nvarchar(255), strComment nvarchar(255), intAccount int,
 decTotal decimal(19,4))
GO
CREATE TABLE [dbo].[tblInvAdjDocDT] (
 strAdjDocID nvarchar(255), intLineNo int, strPartNumber nvarchar(255), decQty decimal(19,4),
 decUnitCost decimal(19,4), decAmount decimal(19,4))
GO
CREATE TABLE [dbo].[tblInvAsmDoc] (
 intAsmDocID int, strAsmDocID nvarchar(255), lngJourID bigint, dteSystemDate datetime, dteJournalDate datetime,
 strUserName nvarchar(255), strComment nvarchar(255), intAccount int, decAddCost decimal(19,4),
 decTotalCostCom decimal(19,4), decTotalCostFin decimal(19,4))
GO
CREATE TABLE [dbo].[tblInvAsmDocDT] (
 strAsmDocID nvarchar(255), intLineNo int, bitComponents bit, strPartNumber nvarchar(255),
 strLocName nvarchar(255), decQty decimal(19,4), decUnitCost decimal(19,4), decAmount decimal(19,4))
GO
CREATE TABLE [dbo].[tblInvBOM] (
 strPartNumber nvarchar(255), strPartItemNumber nvarchar(255), strLocName nvarchar(255), intQtyToUse int)
GO
CREATE TABLE [dbo].[tblInvCat] (
 strCategory nvarchar(20) NOT NULL PRIMARY KEY, strDesc nvarchar(255), bitInactive bit)
GO
CREATE TABLE [dbo].[tblInvEx] (
 strPartNumber nvarchar(255), strTaxName nvarchar(255))
GO
CREATE TABLE [dbo].[tblInvLoc] (
 strLocName nvarchar(10) NOT NULL PRIMARY KEY, strDesc nvarchar(255), bitDefault bit, intType int)
GO
CREATE TABLE [dbo].[tblInvExt] (
 strPartNumber nvarchar(255),
 strLocName nvarchar(10) REFERENCES [dbo].[tblInvLoc] (strLocName) ON DELETE CASCADE ON UPDATE CASCADE,
 decOnHand decimal(19,4), decValue decimal(19,4), decAlloc decimal(19,4), decAvail decimal(19,4),
 decOnOrder decimal(19,4), decOpenQty decimal(19,4), decOpenValue decimal(19,4), intReorderPoint int)
GO
CREATE TABLE [dbo].[tblInvoiceDoc] (
 strInvDocID nvarchar(50) NOT NULL PRIMARY KEY, lngInvTrackID bigint, lngJourID bigint, dteSystemDate datetime,
 dteJournalDate datetime, dteRequired datetime, strUserName nvarchar(20), strCustName nvarchar(50),
 strSoldTo nvarchar(500), strShipTo nvarchar(500), strReference nvarchar(50), decSubTotal decimal(19,4),
 decVAT decimal(19,4), decTotal decimal(19,4), bitFromSO bit, strOrdDocID nvarchar(50), bitHistoryTrans bit,
 strNotes nvarchar(500), bitPrinted bit, bitEmailed bit, intPaidBy int, intAccount int,
 strSalesName nvarchar(50), strAddInfo nvarchar(50), bitReserved bit)
GO
CREATE TABLE [dbo].[tblInvoiceDocDT] (
 strInvDocID nvarchar(255), intLineNo int, strPartNumber nvarchar(255), strLocation nvarchar(255),
 strPartDesc nvarchar(500), decQty decimal(19,4), strUnit nvarchar(255), intType tinyint,
 decPriceEaExc decimal(19,4), decLineTotExc decimal(19,4), decLineTaxAmt decimal(19,4),
 decPriceEaInc decimal(19,4), decLineTotInc decimal(19,4), strTaxCode nvarchar(255), imgTaxObj image)
GO
CREATE TABLE [dbo].[tblInvoiceDocP] (
 strInvPDocID nvarchar(50) NOT NULL PRIMARY KEY, lngInvTrackID bigint, lngJourID bigint, dteSystemDate datetime,
 dteJournalDate datetime, dteRequired datetime, strUserName nvarchar(20), strVendName nvarchar(50),
 strShipTo nvarchar(500), strVendInvNo nvarchar(50), decSubTotal decimal(19,4), decVAT decimal(19,4),
 decTotal decimal(19,4), bitFromPO bit, strOrdPDocID nvarchar(50), strSourceMOP nvarchar(50),
 bitHistoryTrans bit, strNotes nvarchar(500), bitPrinted bit, bitEmailed bit, intPaidBy int, intAccount int)
GO
CREATE TABLE [dbo].[tblInvoiceDocPDT] (
 strInvPDocID nvarchar(50), intLineNo int, strPartNumber nvarchar(20), strLocation nvarchar(10),
 strPartDesc nvarchar(500), decBuyQty decimal(19,4), strBuyUnit nvarchar(15), decStockQty decimal(19,4),
 strStockUnit nvarchar(15), intType tinyint, decPriceEaExc decimal(19,4), decLineTotExc decimal(19,4),
 decLineTaxAmt decimal(19,4), strTaxCode nvarchar(2), decEaIncTax decimal(19,4), decTotIncTax decimal(19,4))
GO
CREATE TABLE [dbo].[tblInvoiceDocPDTAddCosts] (
 lngID bigint, strInvPDocID nvarchar(255), intLineNo int, dteSystemDate datetime, dteJournalDate datetime,
 strUserName nvarchar(255), strComment nvarchar(255), decStockQty decimal(19,4), decAddCost decimal(19,4),
 decTotUnitCost decimal(19,4), decTotLandedUnitCost decimal(19,4))
GO
CREATE TABLE [dbo].[tblInvoiceDocREV] (
 lngEntID bigint, strInvDocID nvarchar(255), lngJourID bigint, dteSystemDate datetime, dteJournalDate datetime,
 strUserName nvarchar(255), strCustName nvarchar(50), decTotal decimal(19,4))
GO
CREATE TABLE [dbo].[tblInvoiceDocREVDT] (
 lngEntID bigint, intLineNo int, strPartNumber nvarchar(255), strPartDesc nvarchar(500),
 strLocation nvarchar(255), decQty decimal(19,4), decLineTotInc decimal(19,4), dteSystemDate datetime)
GO
CREATE TABLE [dbo].[tblInvPrice] (
 strPartNumber nvarchar(255), strPricelist nvarchar(255), decSelling decimal(19,4))
GO
CREATE TABLE [dbo].[tblInvPriceTracking] (
 lngInvPriceTrackID bigint, strPartNumber nvarchar(255), dteUpdatedDate datetime, strUserName nvarchar(255),
 strSource nvarchar(255), strPricelist nvarchar(255), decPriceFrom decimal(19,4), decPriceTo decimal(19,4))
GO
CREATE TABLE [dbo].[tblInvTracking] (
 lngInvTrackID bigint, dteSystemDate datetime, dteJournalDate datetime, strUserName nvarchar(255),
 lngJourID bigint, intModule int, strSource nvarchar(255), strComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblInvTrackingDT] (
 lngInvTrackID bigint, strPartNumber nvarchar(255),
 strLocName nvarchar(10) REFERENCES [dbo].[tblInvLoc] (strLocName) ON UPDATE CASCADE, intLineNo int,
 strSource nvarchar(255), decQty decimal(19,4), decQtyIn decimal(19,4), decQtyOut decimal(19,4),
 decValue decimal(19,4), decValueIn decimal(19,4), decValueOut decimal(19,4), decRevenue decimal(19,4),
 decCOGS decimal(19,4), bitService bit, decVariance decimal(19,4), decOnHand decimal(19,4),
 decNewOnHand decimal(19,4), bitNegTrans bit, bitIsOpRev bit, bitIsOpExpC bit, bitIsOpExpV bit)
GO
CREATE TABLE [dbo].[tblInvTrfDoc] (
 dteJournalDate datetime)
GO
CREATE TABLE [dbo].[tblInvVend] (
 strPartNumber nvarchar(255), strVendName nvarchar(50))
GO
CREATE TABLE [dbo].[tblJournal] (
 lngJourID bigint, dteSystemDate datetime, dteJournalDate datetime, strUserName nvarchar(255), intModule int,
 intEntryType int, strSource nvarchar(255), strComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblJournalEnt] (
 lngJourID bigint, intLineNum int, intGLNumber int, decAmount decimal(19,4), decDebits decimal(19,4),
 decCredits decimal(19,4), strComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblJournalEntHist] (
 uidYearID uniqueidentifier, lngJourID bigint, intLineNum int, intGLNumber int, decAmount decimal(19,4),
 decDebits decimal(19,4), decCredits decimal(19,4), strComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblJournalEntLY] (
 lngJourID bigint, intLineNum int, intGLNumber int, decAmount decimal(19,4), decDebits decimal(19,4),
 decCredits decimal(19,4), strComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblJournalEntryDoc] (
 strJEDocID nvarchar(255), lngJourID bigint, dteSystemDate datetime, dteJournalDate datetime,
 strUserName nvarchar(255), strComment nvarchar(255), decDebits decimal(19,4), decCredits decimal(19,4),
 bitReportTaxes bit, bitSalesTaxes bit, bitPurchasesTaxes bit)
GO
CREATE TABLE [dbo].[tblJournalEntryDocCB] (
 strJEDocID nvarchar(255), intGLNumber int, lngJourID bigint, dteSystemDate datetime, dteJournalDate datetime,
 strDesc nvarchar(255), strUserName nvarchar(255), strComment nvarchar(255), decDebits decimal(19,4),
 decCredits decimal(19,4), intUpdateBank int)
GO
CREATE TABLE [dbo].[tblJournalEntryDocCBDT] (
 strJEDocID nvarchar(255), intGLNumber int, strDesc nvarchar(255), strLineComment nvarchar(255),
 decLineTotExc decimal(19,4), decLineTaxAmt decimal(19,4), decLineTotInc decimal(19,4), strTaxCode nvarchar(255),
 imgTaxObj image, intType int)
GO
CREATE TABLE [dbo].[tblJournalEntryDocCBRE] (
 strREName nvarchar(255), intGLNumber int, dteLastProcDate datetime, strDesc nvarchar(255),
 strComment nvarchar(255), decDebits decimal(19,4), decCredits decimal(19,4), intUpdateBank int)
GO
CREATE TABLE [dbo].[tblJournalEntryDocCBREDT] (
 strREName nvarchar(255), intGLNumber int, strDesc nvarchar(255), strLineComment nvarchar(255),
 decLineTotExc decimal(19,4), decLineTaxAmt decimal(19,4), decLineTotInc decimal(19,4), strTaxCode nvarchar(255),
 imgTaxObj image, intType int)
GO
CREATE TABLE [dbo].[tblJournalEntryDocDT] (
 strJEDocID nvarchar(255), intGLNumber int, strDesc nvarchar(255), decDebits decimal(19,4),
 decCredits decimal(19,4), strLineComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblJournalEntryDocDTT] (
 strJEDocID nvarchar(255), intGLNumber int, strDesc nvarchar(255), strTax nvarchar(255),
 strTaxCode nvarchar(255), decAmtExc decimal(19,4), decTaxAmt decimal(19,4), decRate decimal(19,4),
 bitRefundable bit)
GO
CREATE TABLE [dbo].[tblJournalEntryDocRE] (
 strREName nvarchar(255), dteLastProcDate datetime, strComment nvarchar(255), decDebits decimal(19,4),
 decCredits decimal(19,4), bitReportTaxes bit, bitSalesTaxes bit, bitPurchasesTaxes bit)
GO
CREATE TABLE [dbo].[tblJournalEntryDocREDT] (
 strREName nvarchar(255), intGLNumber int, strDesc nvarchar(255), decDebits decimal(19,4),
 decCredits decimal(19,4), strLineComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblJournalEntryDocREDTT] (
 strREName nvarchar(255), intGLNumber int, strDesc nvarchar(255), strTax nvarchar(255), strTaxCode nvarchar(255),
 decAmtExc decimal(19,4), decTaxAmt decimal(19,4), decRate decimal(19,4), bitRefundable bit)
GO
CREATE TABLE [dbo].[tblJournalHist] (
 uidYearID uniqueidentifier, lngJourID bigint, dteSystemDate datetime, dteJournalDate datetime,
 strUserName nvarchar(255), intModule int, intEntryType int, strSource nvarchar(255), strComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblJournalLY] (
 lngJourID bigint, dteSystemDate datetime, dteJournalDate datetime, strUserName nvarchar(255), intModule int,
 intEntryType int, strSource nvarchar(255), strComment nvarchar(255))
GO
CREATE TABLE [dbo].[tblLastIDs] (
 lngInvNumber bigint, lngSONumber bigint, lngQuoteNumber bigint, lngPINumber bigint, lngPONumber bigint,
 lngRCNumber bigint, lngCHNumber bigint, lngDPNumber bigint, lngJENumber bigint, lngCNNumber bigint,
 lngDNNumber bigint, lngRQNumber bigint)
GO
CREATE TABLE [dbo].[tblOptFields] (
 strGL1 nvarchar(255), strGL2 nvarchar(255), strGL3 nvarchar(255), strGL4 nvarchar(255), strGL5 nvarchar(255),
 strGL6 nvarchar(255), strPay1 nvarchar(255), strPay2 nvarchar(255), strPay3 nvarchar(255),
 strPay4 nvarchar(255), strPay5 nvarchar(255), strPay6 nvarchar(255), strRec1 nvarchar(255),
 strRec2 nvarchar(255), strRec3 nvarchar(255), strRec4 nvarchar(255), strRec5 nvarchar(255),
 strRec6 nvarchar(255), strInv1 nvarchar(255), strInv2 nvarchar(255), strInv3 nvarchar(255),
 strInv4 nvarchar(255), strInv5 nvarchar(255), strInv6 nvarchar(255))
GO
CREATE TABLE [dbo].[tblOrderDoc] (
 strOrdDocID nvarchar(50) NOT NULL PRIMARY KEY, intDocType tinyint, dteSystemDate datetime,
 dteJournalDate datetime, dteRequired datetime, strUserName nvarchar(20), strCustName nvarchar(50),
 strSoldTo nvarchar(500), strShipTo nvarchar(500), strReference nvarchar(50), decSubTotal decimal(19,4),
 decVAT decimal(19,4), decTotal decimal(19,4), strNotes nvarchar(500), bitPrinted bit, bitEmailed bit,
 bitCleared bit, strSalesName nvarchar(50), strAddInfo nvarchar(50))
GO
CREATE TABLE [dbo].[tblOrderDocDT] (
 strOrdDocID nvarchar(50), intLineNo int, strPartNumber nvarchar(20), strLocation nvarchar(10),
 strPartDesc nvarchar(500), decQty decimal(19,4), decQtyRemaining decimal(19,4), strUnit nvarchar(15),
 intType tinyint, decPriceEaExc decimal(19,4), decLineTotExc decimal(19,4), decLineTaxAmt decimal(19,4),
 decPriceEaInc decimal(19,4), decLineTotInc decimal(19,4), strTaxCode nvarchar(2), imgTaxObj image)
GO
CREATE TABLE [dbo].[tblOrderDocP] (
 strOrdPDocID nvarchar(50) NOT NULL PRIMARY KEY, dteSystemDate datetime, dteJournalDate datetime,
 dteRequired datetime, strUserName nvarchar(20), strVendName nvarchar(50), strShipTo nvarchar(500),
 decSubTotal decimal(19,4), decVAT decimal(19,4), decTotal decimal(19,4), strNotes nvarchar(500), bitPrinted bit,
 bitEmailed bit, bitCleared bit, intDocType tinyint, strBoughtFrom nvarchar(500))
GO
CREATE TABLE [dbo].[tblOrderDocPDT] (
 strOrdPDocID nvarchar(50), intLineNo int, strPartNumber nvarchar(20), strLocation nvarchar(10),
 strPartDesc nvarchar(500), decBuyQty decimal(19,4), decBuyQtyRemain decimal(19,4), strBuyUnit nvarchar(15),
 decStockQty decimal(19,4), decStockQtyRemain decimal(19,4), strStockUnit nvarchar(15), intType tinyint,
 decPriceEaExc decimal(19,4), decLineTotExc decimal(19,4), decLineTaxAmt decimal(19,4), strTaxCode nvarchar(2),
 decEaIncTax decimal(19,4), decTotIncTax decimal(19,4), imgTaxObj image)
GO
CREATE TABLE [dbo].[tblPasswordPolicy] (
 Id int IDENTITY(1,1) NOT NULL PRIMARY KEY, PolicyName nvarchar(255), MinLength int, MaxLength int,
 NoOfUppercaseLetters int, NoOfDigits int, NoOfSpecialLetters int, PasswordAgeInterval int,
 SessionTimeOutInterval int, IsInactive bit NOT NULL, IsApplied bit NOT NULL, DateAdded datetime NOT NULL,
 DateUpdated datetime NOT NULL, ModifiedBy nvarchar(255), IsSendEmailOnLogin bit NOT NULL)
GO
CREATE TABLE [dbo].[tblPOPIDetails] (
 ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, TableName nvarchar(200) NOT NULL, FieldsCSV nvarchar(max) NOT NULL,
 IsEncrypted bit NOT NULL DEFAULT 0, EncryptedOn datetime NULL DEFAULT GETDATE(),
 FieldsCSVCount int NOT NULL DEFAULT 0)
GO
CREATE TABLE [dbo].[tblPricelists] (
 strPricelist nvarchar(255), strDesc nvarchar(255), bitInactive bit, bitShowZeroSellingPrice bit)
GO
CREATE TABLE [dbo].[tblPurchRE] (
 strREName nvarchar(255), dteLastProcDate datetime, strVendName nvarchar(50), strShipTo nvarchar(500),
 decSubTotal decimal(19,4), decVAT decimal(19,4), decTotal decimal(19,4), strNotes nvarchar(500), intPaidBy int,
 intAccount int)
GO
CREATE TABLE [dbo].[tblPurchREDT] (
 strREName nvarchar(255), intLineNo int, strPartNumber nvarchar(255), strLocation nvarchar(255),
 strPartDesc nvarchar(500), decBuyQty decimal(19,4), strBuyUnit nvarchar(255), decStockQty decimal(19,4),
 strStockUnit nvarchar(255), decEaIncTax decimal(19,4), strTaxCode nvarchar(255), decLineTaxAmt decimal(19,4),
 decTotIncTax decimal(19,4), imgTaxObj image, decBuyToStock decimal(19,4), decLPPBuy decimal(19,4),
 decFixed decimal(19,4), bitUseLLp bit, intType int)
GO
CREATE TABLE [dbo].[tblSalesPersonF] (
 strSalesName nvarchar(50), strFileName nvarchar(255), dteModified datetime, strType nvarchar(255), intSize int,
 strUserName nvarchar(255), bitEnc bit, imgFile image)
GO
CREATE TABLE [dbo].[tblSalesPersons] (
 strSalesName nvarchar(50) NOT NULL PRIMARY KEY, strStreet1 nvarchar(100), strStreet2 nvarchar(100),
 strCity nvarchar(50), strProvince nvarchar(50), strPostal nvarchar(20), strPhone nvarchar(50), strCellPhone nvarchar(50),
 strFax nvarchar(50), strEmail nvarchar(50), decYTDSales decimal(19,4), bitInactive bit, dteUpdated datetime,
 dteSince datetime, strNotes nvarchar(4000), uID uniqueidentifier)
GO
CREATE TABLE [dbo].[tblSalesRE] (
 strREName nvarchar(255), dteLastProcDate datetime, strCustName nvarchar(50), strSoldTo nvarchar(500),
 strShipTo nvarchar(500), strReference nvarchar(255), decSubTotal decimal(19,4), decVAT decimal(19,4),
 decTotal decimal(19,4), strNotes nvarchar(500), intPaidBy int, intAccount int, strSalesName nvarchar(50),
 strAddInfo nvarchar(255))
GO
CREATE TABLE [dbo].[tblSalesREDT] (
 strREName nvarchar(255), intLineNo int, strPartNumber nvarchar(255), strPartDesc nvarchar(500),
 strLocation nvarchar(255), decQty decimal(19,4), strUnit nvarchar(255), decPriceEa decimal(19,4),
 strTaxCode nvarchar(255), decLineTotInc decimal(19,4), decLineTotExc decimal(19,4), imgTaxObj image,
 intType int, bitAllowPriceChg bit)
GO
CREATE TABLE [dbo].[tblSMSControl] (
 strSMSUser nvarchar(255), strSMSPwd nvarchar(500), lngReceiveID bigint, strProvider nvarchar(255),
 strSender nvarchar(255))
GO
CREATE TABLE [dbo].[tblSMSMessages] (
 strCellNumber nvarchar(255), strMessage nvarchar(max), strSentBy nvarchar(255), dteEntered datetime,
 dteSent datetime, strServerID nvarchar(500), bitProcessed bit, bitReply bit,
 lngId bigint IDENTITY(1,1) NOT NULL)
GO
CREATE TABLE [dbo].[tblTax] (
 lngTaxID bigint, dteSystemDate datetime, dteJournalDate datetime, strUserName nvarchar(255),
 strInvOrPayID nvarchar(255), lngJournalID bigint, strVendCustName nvarchar(255), strDocNumber nvarchar(255),
 decAmount decimal(19,4), decVAT decimal(19,4), decTotal decimal(19,4), intModule int, intType int)
GO
CREATE TABLE [dbo].[tblTaxCodeExt] (
 strTaxCode nvarchar(255), strTaxName nvarchar(255), intStatus int, decRate decimal(19,4), bitIncluded bit,
 bitRefundable bit)
GO
CREATE TABLE [dbo].[tblTaxCodes] (
 strTaxCode nvarchar(255) NOT NULL PRIMARY KEY, strDescription nvarchar(255), intAllowedJournals int, bitDefVendors bit,
 bitDefCustomers bit, bitDefCBPayments bit, bitDefCBReceipts bit)
GO
CREATE TABLE [dbo].[tblTaxDef] (
 strTaxName nvarchar(255) NOT NULL PRIMARY KEY, intPurchAcct int, intSalesAcct int)
GO
CREATE TABLE [dbo].[tblTaxDT] (
 lngTaxID bigint, intLine int, strTaxCode nvarchar(255), strTaxName nvarchar(255), intStatus int,
 decRate decimal(19,4), bitRefundable bit, intType int, decAmtSubTax decimal(19,4), decTaxAmt decimal(19,4),
 decTotOthTax decimal(19,4))
GO
CREATE TABLE [dbo].[tblToDo] (
 strAssUser nvarchar(255), dteDateDue datetime, strEntUser nvarchar(255), dteEntered datetime,
 strModule nvarchar(255), intStatus int, strTitle nvarchar(255), strBody nvarchar(max),
 lngID bigint IDENTITY(1,1) NOT NULL)
GO
CREATE TABLE [dbo].[tblUsers] (
 strUserName nvarchar(20) NOT NULL PRIMARY KEY, strName nvarchar(50), strCellNumber nvarchar(50),
 strEmail nvarchar(100), strPassword nvarchar(255), blnIsAdmin bit, blnIsLockedOut bit, blnMustChange bit,
 blnCompany bit, blnCoFileHandle bit, blnGL bit, blnPayables bit, blnPayPayments bit, blnReceivables bit,
 blnRecReceipts bit, blnInventory bit, blnInvAdjust bit, blnInvCount bit, blnProjects bit, dteLastLogin datetime,
 blnCoAdmin bit, blnMainSum bit, blnAcctSets bit, blnJournal bit, blnBankTrans bit, blnBankRecon bit,
 blnGLReports bit, blnAPPurch bit, blnAPTax bit, blnAPReports bit, blnARCredit bit, blnARSales bit,
 blnARBatch bit, blnARReports bit, blnInvPricelists bit, blnInvLoc bit, blnInvCats bit, blnInvAssbly bit,
 blnInvTrans bit, blnInvReports bit, blnDeposits bit, blnInvPDT bit, blnARPersons bit, blnAPBatch bit,
 blnAPBrowser bit, blnARBrowser bit, blnTemplates bit, blnAREmail bit, uID uniqueidentifier,
 strLocName nvarchar(255), blnCycle bit, blnInterest bit, blnCLetters bit, blnTop20 bit, blnTransTab bit,
 blnRecPayJournal bit, blnCashBook bit, blnAPOrders bit, blnAPReq bit, blnAROrders bit, blnARQuotes bit,
 blnBITab bit, intUnknown63 int, strToken nvarchar(255), dteTokenGenerationTime datetime,
 dteLastPasswordChanged datetime)
GO
CREATE TABLE [dbo].[tblUsersCubes] (
 strUserName nvarchar(255), strCubeName nvarchar(255), blnIsAvailable bit)
GO
CREATE TABLE [dbo].[tblUsersCubeViews] (
 strUserName nvarchar(255), strCubeName nvarchar(255), strViewName nvarchar(255), blnIsAvailable bit)
GO
CREATE TABLE [dbo].[tblVendorEx] (
 strVendName nvarchar(50), strTaxName nvarchar(255))
GO
CREATE TABLE [dbo].[tblVendorF] (
 strVendName nvarchar(50), strFileName nvarchar(255), dteModified datetime, strType nvarchar(255), intSize int,
 strUserName nvarchar(255), bitEnc bit, imgFile image)
GO
CREATE TABLE [dbo].[tblVendors] (
 strVendName nvarchar(50) NOT NULL PRIMARY KEY, strStreet1 nvarchar(100), strStreet2 nvarchar(100),
 strCity nvarchar(50), strProvince nvarchar(50), strPostal nvarchar(20), strPhone nvarchar(50),
 strCellPhone nvarchar(50), strFax nvarchar(50), strEmail nvarchar(50), strVAT nvarchar(50), strCK nvarchar(50),
 decBalDue decimal(19,4), decYTDPurch decimal(19,4), decOpenOrders decimal(19,4), decDiscPercent decimal(19,4),
 intDiscDays int, intNetDue int, intDelMethod int, bitInventoryVendor bit, bitExpenseVendor bit, intExpAcct int,
 bitInactive bit, dteLastUpdated datetime, strContact nvarchar(100), strField1 nvarchar(50),
 strField2 nvarchar(50), strField3 nvarchar(50), strField4 nvarchar(50), strField5 nvarchar(50),
 strField6 nvarchar(50), strTaxCode nvarchar(2), dteSince datetime, strNotes nvarchar(4000),
 uID uniqueidentifier)
GO
CREATE TABLE [dbo].[tblVendPay] (
 lngVendPayID bigint, dteSystemDate datetime, dteJournalDate datetime, strUserName nvarchar(255),
 lngJourID bigint, strVendName nvarchar(50), strSource nvarchar(255), intBankAcct int, decAmount decimal(19,4),
 bitReversed bit, bitReversal bit, bitFromOtherPayment bit, strComment nvarchar(255), intPayBy int,
 decDeposit decimal(19,4))
GO
CREATE TABLE [dbo].[tblVendTrans] (
 lngVendTrID bigint, strVendName nvarchar(50), dteSystemDate datetime, dteJournalDate datetime,
 strUserName nvarchar(255), strInvPDocID nvarchar(255), strInvDepNumber nvarchar(255), strPoNumber nvarchar(255),
 intTransType int, decInvAmount decimal(19,4), decDiscAvail decimal(19,4), intDiscDaysFrmInv int)
GO
CREATE TABLE [dbo].[tblVendTransDT] (
 dteSystemDate datetime, dteJournalDate datetime, strUserName nvarchar(255), lngVendTrID bigint,
 lngVendPayID bigint, decAmount decimal(19,4), intTransType int, lngBankAcctID bigint,
 decAmtOwingAtTime decimal(19,4), bitReversed bit)
GO
-- The edit forms rename a customer, vendor, sales person, account set, category or template in its own
-- row only (WHERE name = old name); these references carry the new name into every table that holds it.
-- A list form's delete removes only its own row: what belongs to that row alone goes with it, a
-- document keeps no sales person (NULL, as the forms read it), and a document or transaction naming a
-- customer, vendor, set or category refuses the delete (547). tblTax.strVendCustName and
-- tblBankRecTrans.strCustVendGenInvID hold a customer or a vendor, so they take no reference.
ALTER TABLE [dbo].[tblCustomerEx] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblCustomerF] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblCustomerLoc] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblCustomerSales] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblCyclesC] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblCyclesC] ADD FOREIGN KEY (strCycName) REFERENCES [dbo].[tblCycles] (strCycName) ON DELETE CASCADE;
ALTER TABLE [dbo].[tblCyclesI] ADD FOREIGN KEY (strCycName) REFERENCES [dbo].[tblCycles] (strCycName) ON DELETE CASCADE;
ALTER TABLE [dbo].[tblCustPay] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblCustTrans] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblInvoiceDoc] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblInvoiceDocREV] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblOrderDoc] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblSalesRE] ADD FOREIGN KEY (strCustName) REFERENCES [dbo].[tblCustomers] (strCustName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblVendorEx] ADD FOREIGN KEY (strVendName) REFERENCES [dbo].[tblVendors] (strVendName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblVendorF] ADD FOREIGN KEY (strVendName) REFERENCES [dbo].[tblVendors] (strVendName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblInvVend] ADD FOREIGN KEY (strVendName) REFERENCES [dbo].[tblVendors] (strVendName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblVendPay] ADD FOREIGN KEY (strVendName) REFERENCES [dbo].[tblVendors] (strVendName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblVendTrans] ADD FOREIGN KEY (strVendName) REFERENCES [dbo].[tblVendors] (strVendName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblInvoiceDocP] ADD FOREIGN KEY (strVendName) REFERENCES [dbo].[tblVendors] (strVendName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblOrderDocP] ADD FOREIGN KEY (strVendName) REFERENCES [dbo].[tblVendors] (strVendName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblPurchRE] ADD FOREIGN KEY (strVendName) REFERENCES [dbo].[tblVendors] (strVendName) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblSalesPersonF] ADD FOREIGN KEY (strSalesName) REFERENCES [dbo].[tblSalesPersons] (strSalesName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblCustomerSales] ADD FOREIGN KEY (strSalesName) REFERENCES [dbo].[tblSalesPersons] (strSalesName) ON DELETE CASCADE ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblInvoiceDoc] ADD FOREIGN KEY (strSalesName) REFERENCES [dbo].[tblSalesPersons] (strSalesName) ON DELETE SET NULL ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblOrderDoc] ADD FOREIGN KEY (strSalesName) REFERENCES [dbo].[tblSalesPersons] (strSalesName) ON DELETE SET NULL ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblSalesRE] ADD FOREIGN KEY (strSalesName) REFERENCES [dbo].[tblSalesPersons] (strSalesName) ON DELETE SET NULL ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblInv] ADD FOREIGN KEY (strAcctSet) REFERENCES [dbo].[tblAccountSets] (strAcctSet) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblInv] ADD FOREIGN KEY (strCategory) REFERENCES [dbo].[tblInvCat] (strCategory) ON UPDATE CASCADE;
ALTER TABLE [dbo].[tblCentersTDT] ADD FOREIGN KEY (strTemplate) REFERENCES [dbo].[tblCentersT] (strTemplate) ON DELETE CASCADE ON UPDATE CASCADE;
GO
-- The procedures that Obberen.DAL calls by name.
CREATE PROCEDURE [dbo].[AuthenticateCurrentPassword] @userName nvarchar(255), @password nvarchar(255) AS
SELECT COUNT(strUserName) FROM tblUsers WHERE strUserName = @userName AND strPassword = @password
GO
CREATE PROCEDURE [dbo].[AuthenticateMail] @userName nvarchar(255), @email nvarchar(255) AS
SELECT COUNT(strUserName) FROM tblUsers WHERE strUserName = @userName AND strEmail = @email
GO
-- A token is valid for one day after SaveToken; the caller knows only these two answers.
CREATE PROCEDURE [dbo].[AuthenticateToken] @userName nvarchar(255), @token nvarchar(255) AS
SELECT CASE WHEN dteTokenGenerationTime >= DATEADD(day, -1, GETDATE()) THEN 'validtoken' ELSE 'tokentimeover' END
FROM tblUsers WHERE strUserName = @userName AND strToken = @token
GO
CREATE PROCEDURE [dbo].[SaveToken] @userName nvarchar(255), @token nvarchar(255) AS
UPDATE tblUsers SET strToken = @token, dteTokenGenerationTime = GETDATE() WHERE strUserName = @userName
GO
CREATE PROCEDURE [dbo].[GetFullUsername] @userName nvarchar(255) AS
SELECT strName FROM tblUsers WHERE strUserName = @userName
GO
CREATE PROCEDURE [dbo].[SaveNewPassword] @userName nvarchar(255), @password nvarchar(255) AS
UPDATE tblUsers SET strPassword = @password, blnMustChange = 0, strToken = NULL, dteLastPasswordChanged = GETDATE()
WHERE strUserName = @userName
GO
CREATE PROCEDURE [dbo].[DeletePasswordPolicy] @id int AS
DELETE FROM tblPasswordPolicy WHERE Id = @id
GO
-- Counts the policies that would bear this name after the save (this one plus any other), so
-- the caller's "more than one" means the name is taken.
CREATE PROCEDURE [dbo].[CheckPolicyNameAvailable] @policyName nvarchar(255), @id int AS
SELECT COUNT(Id) + 1 FROM tblPasswordPolicy WHERE PolicyName = @policyName AND Id <> @id
GO
-- A NULL id adds a policy, any other id updates that one; one saved as applied is the only one applied.
CREATE PROCEDURE [dbo].[AddUpdatePasswordPolicy] @id int, @policyName nvarchar(255), @minLength int, @maxLength int,
 @noOfUppercaseLetter int, @noOfDigits int, @noOfSpecialLetters int, @passwordAgeInterval int,
 @sessionTimeOutInterval int, @isInactive bit, @isApplied bit, @modifiedBy nvarchar(255), @isSendEmailOnLogin bit AS
UPDATE tblPasswordPolicy SET IsApplied = 0 WHERE @isApplied = 1;
INSERT INTO tblPasswordPolicy (PolicyName, MinLength, MaxLength, NoOfUppercaseLetters, NoOfDigits, NoOfSpecialLetters,
 PasswordAgeInterval, SessionTimeOutInterval, IsInactive, IsApplied, DateAdded, DateUpdated, ModifiedBy, IsSendEmailOnLogin)
SELECT @policyName, @minLength, @maxLength, @noOfUppercaseLetter, @noOfDigits, @noOfSpecialLetters, @passwordAgeInterval,
 @sessionTimeOutInterval, @isInactive, @isApplied, GETDATE(), GETDATE(), @modifiedBy, @isSendEmailOnLogin WHERE @id IS NULL;
UPDATE tblPasswordPolicy SET PolicyName = @policyName, MinLength = @minLength, MaxLength = @maxLength,
 NoOfUppercaseLetters = @noOfUppercaseLetter, NoOfDigits = @noOfDigits, NoOfSpecialLetters = @noOfSpecialLetters,
 PasswordAgeInterval = @passwordAgeInterval, SessionTimeOutInterval = @sessionTimeOutInterval, IsInactive = @isInactive,
 IsApplied = @isApplied, DateUpdated = GETDATE(), ModifiedBy = @modifiedBy, IsSendEmailOnLogin = @isSendEmailOnLogin
WHERE Id = @id
GO
CREATE PROCEDURE [dbo].[GetPasswordPolicies] AS
SELECT * FROM tblPasswordPolicy ORDER BY PolicyName
GO
-- One policy is applied at a time.
CREATE PROCEDURE [dbo].[ApplyPasswordPolicy] @id int AS
UPDATE tblPasswordPolicy SET IsApplied = CASE WHEN Id = @id THEN 1 ELSE 0 END
GO
-- The standard business-intelligence cube (tblCubeViews): sales documents by customer, with the
-- "Transaction Date" column that the cube's date filter takes by default.
CREATE VIEW [dbo].[vwSales] AS
SELECT strInvDocID AS [Document], strCustName AS [Customer], dteJournalDate AS [Transaction Date],
 decSubTotal AS [Sales], decVAT AS [Tax], decTotal AS [Total] FROM tblInvoiceDoc
GO
