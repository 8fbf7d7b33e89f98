-- The sample company's data, run by clDBOpts.RestoreSampleDB after NewCompany.sql: a small chart of
-- accounts, two tax codes, and a few customers, vendors and stock items to try the program with.
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, bitInactive, decOpenBalance,
 decBalance, decLYOpenBalance, decLYEndBalance, bitBank, bitRecon, bitInventory, bitBudget, bitUsed, bitUsedLY,
 bitLinkREarnings, bitLinkCEarnings, bitLinkAP, bitLinkPurDisc, bitLinkAR, bitLinkSalesDisc, bitLinkAssCosts,
 bitLinkAdjWriteOff, bitIsLinkedAccount, bitDefBank, bitLinkDeposit, bitLinkPrePay, strField1, strField2, strField3,
 strField4, strField5, strField6)
VALUES (10000000, 'Bank Account', 1, 1, 2, 0, 0, 0, 0, 0, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 1, 0, 0, '', '', '', '', '', ''),
 (10500000, 'Undeposited Receipts', 1, 1, 2, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 1, 0, '', '', '', '', '', ''),
 (11000000, 'Accounts Receivable', 1, 1, 3, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 1, 0, 0, 0, '', '', '', '', '', ''),
 (12000000, 'Inventory', 1, 1, 5, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, '', '', '', '', '', ''),
 (13000000, 'Vendor Prepayments', 1, 1, 3, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 1, '', '', '', '', '', ''),
 (20000000, 'Accounts Payable', 2, 1, 13, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, 0, 1, 0, 0, 0, '', '', '', '', '', ''),
 (21000000, 'VAT Control', 2, 1, 15, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, '', '', '', '', '', ''),
 (30000000, 'Retained Earnings', 3, 1, 27, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, '', '', '', '', '', ''),
 (31000000, 'Current Earnings', 3, 1, 28, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, '', '', '', '', '', ''),
 (40000000, 'Sales', 4, 1, 29, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, '', '', '', '', '', ''),
 (41000000, 'Sales Discounts', 4, 1, 29, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 1, 0, 0, 0, '', '', '', '', '', ''),
 (50000000, 'Cost Of Sales', 5, 1, 35, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, '', '', '', '', '', ''),
 (51000000, 'Rent', 5, 1, 37, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, '', '', '', '', '', ''),
 (52000000, 'Inventory Adjustments', 5, 1, 35, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 1, 0, 0, 0, '', '', '', '', '', ''),
 (53000000, 'Assembly Costs', 5, 1, 35, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 1, 0, 0, 0, '', '', '', '', '', ''),
 (54000000, 'Purchase Discounts', 5, 1, 35, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, '', '', '', '', '', '');
INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct) VALUES ('VAT', 21000000, 21000000);
INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals, bitDefVendors, bitDefCustomers,
 bitDefCBPayments, bitDefCBReceipts) VALUES ('S', 'Standard VAT', 0, 1, 1, 1, 1), ('E', 'Exempt', 0, 0, 0, 0, 0);
INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, intStatus, decRate, bitIncluded, bitRefundable)
VALUES ('S', 'VAT', 0, 15, 0, 1), ('E', 'VAT', 2, 0, 0, 0);
INSERT INTO tblCustomers (strCustName, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone,
 strFax, strEmail, strVAT, strCK, decBalDue, decYTDPurch, decOpenOrders, decDiscPercent, intDiscDays, intNetDue,
 intDelMethod, bitCreditCtrl, decCreditLimit, bitCreditHold, bitInactive, dteUpdated, strContact, strField1, strField2,
 strField3, strField4, strField5, strField6, strTaxCode, dteSince, strNotes, strPricelist, uID, strEmailInv, strEmailStat)
VALUES ('Acme Trading', '1 Main Road', '', 'Springfield', '', '1000', '555-0101', '', '', 'acme@example.com', '', '',
 0, 0, 0, 0, 0, 30, 0, 0, 0, 0, 0, GETDATE(), 'Ann Able', '', '', '', '', '', '', 'S', @SQYearStarts, '', 'Retail', NEWID(), '', ''),
 ('Bell Stores', '2 High Street', '', 'Riverton', '', '2000', '555-0102', '', '', 'bell@example.com', '', '',
 0, 0, 0, 0, 0, 30, 0, 0, 0, 0, 0, GETDATE(), 'Bob Bell', '', '', '', '', '', '', 'S', @SQYearStarts, '', 'Retail', NEWID(), '', '');
INSERT INTO tblVendors (strVendName, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone,
 strFax, strEmail, strVAT, strCK, decBalDue, decYTDPurch, decOpenOrders, decDiscPercent, intDiscDays, intNetDue,
 intDelMethod, bitInventoryVendor, bitExpenseVendor, intExpAcct, bitInactive, dteLastUpdated, strContact, strField1,
 strField2, strField3, strField4, strField5, strField6, strTaxCode, dteSince, strNotes, uID)
VALUES ('Coast Supplies', '3 Harbour Lane', '', 'Port Town', '', '3000', '555-0201', '', '', 'coast@example.com', '', '',
 0, 0, 0, 0, 0, 30, 0, 1, 0, 50000000, 0, GETDATE(), 'Cy Coast', '', '', '', '', '', '', 'S', @SQYearStarts, '', NEWID()),
 ('Delta Property', '4 Park Avenue', '', 'Springfield', '', '1000', '555-0202', '', '', 'delta@example.com', '', '',
 0, 0, 0, 0, 0, 30, 0, 0, 1, 51000000, 0, GETDATE(), 'Di Delta', '', '', '', '', '', '', 'S', @SQYearStarts, '', NEWID());
INSERT INTO tblAccountSets (strAcctSet, strDesc, blnService, blnInactive, intGLAsset, intGLRevenue, intGLExpCOGS, intGLVariance)
VALUES ('STOCK', 'Stock Items', 0, 0, 12000000, 40000000, 50000000, 50000000);
INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('GENERAL', 'General', 0);
INSERT INTO tblPricelists (strPricelist, strDesc, bitInactive, bitShowZeroSellingPrice) VALUES ('Retail', 'Retail', 0, 0);
INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, strAcctSet, intExpAcct, decCostOnPO, bitUseLPPOnPO,
 intReorderQty, strBuyUnit, strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, dteLastPurchase,
 decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, strAddInfo, bitInactive, decSumAvail, decSumAlloc, decSumOnHand,
 decSumValue, decSumOnOrder, decSumOpenQty, decSumOpenValue, decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD,
 decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, intSumNumTransYTD, intSumNumTransLY,
 bitAutoBuild, strField1, strField2, strField3, strField4, strField5, strField6, strBarCode)
VALUES ('WIDGET', 'Widget', 1, 'GENERAL', 'STOCK', 50000000, 10, 0, 0, 'Each', 'Each', 1, 1, @SQYearStarts, @SQYearStarts, 10, GETDATE(),
 0, 0, '', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, '', '', '', '', '', '', ''),
 ('GADGET', 'Gadget', 1, 'GENERAL', 'STOCK', 50000000, 25, 0, 0, 'Each', 'Each', 1, 1, @SQYearStarts, @SQYearStarts, 25, GETDATE(),
 0, 0, '', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, '', '', '', '', '', '', '');
INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue, decAlloc, decAvail, decOnOrder, decOpenQty,
 decOpenValue, intReorderPoint) VALUES ('WIDGET', 'MAIN', 0, 0, 0, 0, 0, 0, 0, 0), ('GADGET', 'MAIN', 0, 0, 0, 0, 0, 0, 0, 0);
INSERT INTO tblInvPrice (strPartNumber, strPricelist, decSelling) VALUES ('WIDGET', 'Retail', 20), ('GADGET', 'Retail', 45),
 ('WIDGET', 'REGULAR', 20), ('GADGET', 'REGULAR', 45);
