-- The rows of a new company, run by clDBOpts after Schema.sql with its parameters: @SQName (company),
-- @SQYearStarts/@SQYearEnds (this fiscal year), @SQLYStarted/@SQLYEnded (last year), @SQUserName and
-- @SQPassword (the admin's login, hashed as cUser does). Readers take these rows by position and cast
-- each column, so no column the program reads is left NULL.
INSERT INTO tblCompany (strName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry, strPhone1,
 strPhone2, strFax, strEmail, strCK, strVAT, dteLYStarted, dteLYEnded, dteYearStarts, dteYearEnds, dteEarliestTran,
 dtePeriodClose, imgLogo, strCoSerial, strCloudUsername, strCloudPassword)
VALUES (@SQName, '', '', '', '', '', '', '', '', '', '', '', '', @SQLYStarted, @SQLYEnded, @SQYearStarts, @SQYearEnds,
 @SQYearStarts, @SQYearStarts, NULL, '', '', '');
-- The SMTP user and password are kept encrypted as frmCompanyOptions saves them; empty is the encrypted empty text.
INSERT INTO tblCoOpts (bitReadReceipt, bitHighPriority, bitSendDirect, intRecPeriod1, intRecPeriod2, intRecPeriod3,
 decDiscPct, intDiscDays, intNetDays, intPayPeriod1, intPayPeriod2, intPayPeriod3, strAutoINV, strAutoSO, strAutoQU,
 strAutoPI, strAutoPO, intReqPay, intReqRec, intQuExp, bitTransFuture, bitSessionFuture, bitCalRec, bitCalPay,
 bitSMSAuto, butAutoSMSQu, strAutoSMSQu, bitAutoSMSSO, strAutoSMSSO, bitAutoSMSInv, strAutoSMSInv, bitInvRec,
 bitInvPay, bitNegInv, intRefChk, intRefReq, bitSortInvDesc, strAutoRQ, bitUseCredit, decCreditAmt, bitSendOutlook,
 strEmailFrom, strSMTP, bitSMTPAuth, strSMTPUser, strSMTPPwd, bitPCJournal, bitPCInvAdj, bitPCSales, bitPCPurch,
 bitJELinked, bitInvAdjAdmn, bitInvCNAdmin, bitInvSessOnly, intGLMode, intSpellMode, intProcessDocs, intUnknown58,
 intProcessDocsP, bitAutoApplyCreditNotes, intUnknown61, bitIsVendAttchEmailPassword, bitIsCustAttchEmailPassword)
VALUES (0, 0, 0, 30, 60, 90, 0, 0, 30, 30, 60, 90, '', '', '', '', '', 0, 0, 30, 1, 1, 0, 0,
 0, 0, '', 0, '', 0, '', 0, 0, 0, 0, 0, 0, '', 0, 0, 0,
 '', '', 0, '+hOakqNzOCQvbDQOaPrZeA==', '+hOakqNzOCQvbDQOaPrZeA==', 0, 0, 0, 0,
 0, 0, 0, 0, 0, 0, 0, 0,
 0, 0, 0, 0, 0);
INSERT INTO tblLastIDs (lngInvNumber, lngSONumber, lngQuoteNumber, lngPINumber, lngPONumber, lngRCNumber, lngCHNumber,
 lngDPNumber, lngJENumber, lngCNNumber, lngDNNumber, lngRQNumber) VALUES (0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0);
INSERT INTO tblOptFields VALUES ('', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '');
INSERT INTO tblHistoryOn (blnHistoryOn) VALUES (1);
INSERT INTO tblInvLoc (strLocName, strDesc, bitDefault, intType) VALUES ('MAIN', 'Main Location', 1, 0);
INSERT INTO tblPricelists (strPricelist, strDesc, bitInactive, bitShowZeroSellingPrice) VALUES ('REGULAR', 'Regular', 0, 0);
INSERT INTO tblCompanyDisplayLogo (strKey, blnDisplayLogo) VALUES ('PL_LogoAPOrders', 1), ('PL_LogoAPQuotes', 1),
 ('PL_LogoAPBulkRFQs', 1), ('PL_LogoAPPayments', 1), ('PL_LogoARInvoices', 1), ('PL_LogoAROrders', 1),
 ('PL_LogoARQuotes', 1), ('PL_LogoARFreehandQuotes', 1), ('PL_LogoARReceipts', 1), ('PL_LogoARCollectionLetters', 1),
 ('PL_LogoARCustomerStatements', 1), ('PL_LogoARSalesStatements', 1), ('PL_LogoAPPaymentApprovals', 1);
-- The admin holds every right; blnMustChange stays 0 so the first login needs no password change.
INSERT INTO tblUsers (strUserName, strName, strCellNumber, strEmail, strPassword, blnIsAdmin, blnIsLockedOut,
 blnMustChange, blnCompany, blnCoFileHandle, blnGL, blnPayables, blnPayPayments, blnReceivables, blnRecReceipts,
 blnInventory, blnInvAdjust, blnInvCount, blnProjects, dteLastLogin, blnCoAdmin, blnMainSum, blnAcctSets, blnJournal,
 blnBankTrans, blnBankRecon, blnGLReports, blnAPPurch, blnAPTax, blnAPReports, blnARCredit, blnARSales, blnARBatch,
 blnARReports, blnInvPricelists, blnInvLoc, blnInvCats, blnInvAssbly, blnInvTrans, blnInvReports, blnDeposits,
 blnInvPDT, blnARPersons, blnAPBatch, blnAPBrowser, blnARBrowser, blnTemplates, blnAREmail, uID, strLocName, blnCycle,
 blnInterest, blnCLetters, blnTop20, blnTransTab, blnRecPayJournal, blnCashBook, blnAPOrders, blnAPReq, blnAROrders,
 blnARQuotes, blnBITab, intUnknown63, strToken, dteTokenGenerationTime, dteLastPasswordChanged)
VALUES (@SQUserName, @SQUserName, '', '', @SQPassword, 1, 0, 0, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, GETDATE(), 1, 1, 1, 1,
 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, NEWID(), 'MAIN', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1,
 1, 1, 0, NULL, NULL, GETDATE());
INSERT INTO tblPasswordPolicy (PolicyName, MinLength, MaxLength, NoOfUppercaseLetters, NoOfDigits, NoOfSpecialLetters,
 PasswordAgeInterval, SessionTimeOutInterval, IsInactive, IsApplied, DateAdded, DateUpdated, ModifiedBy,
 IsSendEmailOnLogin)
VALUES ('Default', 5, 20, 0, 0, 0, 0, 60, 0, 1, GETDATE(), GETDATE(), @SQUserName, 0);
INSERT INTO tblCubeViews (strViewName, strSQLViewName, strDesc, bitCustomView) VALUES ('Sales', 'vwSales', 'Sales documents by customer and date', 0);
