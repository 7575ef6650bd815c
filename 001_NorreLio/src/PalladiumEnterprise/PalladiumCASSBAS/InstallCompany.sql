-- InstallCompany: a small sample company, run by CASSBAS after CreateDB on the same database.
-- Home currency, the Administrator user, company and POS options, a few accounts, customers,
-- vendors and items, and a stock location holding the items.
-- The Administrator's password is "admin": tblUsers.strPassword holds what the program compares,
-- Base64 of the SHA-384 hash of the password's UTF-16 bytes (cUserShort.TestPasswordMatches).

INSERT INTO tblCurrency (strCurrency, strCurrName, strCurrSymbol, bitTrailingSymb, strThousSymb, strDecSymb, intDecimals, strCentsName, bitHome, bitInactive)
VALUES ('ZAR', 'South African Rand', 'R', 0, ',', '.', 2, 'Cents', 1, 0);
INSERT INTO tblCurrency (strCurrency, strCurrName, strCurrSymbol, bitTrailingSymb, strThousSymb, strDecSymb, intDecimals, strCentsName, bitHome, bitInactive)
VALUES ('USD', 'US Dollar', '$', 0, ',', '.', 2, 'Cents', 0, 0);
INSERT INTO tblCurrencyExc (strCurrency, dteDate, decRate, decMinRate, decMaxRate) VALUES ('USD', '2026-01-01', 18.5, 18, 19);
GO

INSERT INTO tblCountries (strCountryCode, strCountryName, strDisplayName, strTelCode) VALUES ('ZA', 'South Africa', 'South Africa', '+27');
INSERT INTO tblCountries (strCountryCode, strCountryName, strDisplayName, strTelCode) VALUES ('US', 'United States', 'United States', '+1');
INSERT INTO tblCompany (strName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry, strCountryCode, dteYearStarts, dteYearEnds, dteLYStarted, dteLYEnded, dteEarliestTran, dtePeriodClose, bitDisplayLogo)
VALUES ('Sample Company', '1 Main Road', '', 'Cape Town', 'Western Cape', '8001', 'South Africa', 'ZA', '2026-01-01', '2026-12-31', '2025-01-01', '2025-12-31', '2025-01-01', '2025-12-31', 0);
INSERT INTO tblSMSControl (strCountryTelCode) VALUES ('+27');
INSERT INTO tblHistoryOn (blnHistoryOn) VALUES (0);
GO

INSERT INTO tblCoOpts (intGLMode, intSpellMode, intARCreateReturn, intAPCreateReturn, bitCurrencyHasDecimal, intReportTimeout, intReportTimeoutVPN, bitARCompoundedInt, intCashStatus, bitTransFuture, bitSessionFuture, bitSMSAuto, strEmailFrom, strSMTP, strSMTPUser, strSMTPPwd)
VALUES (1, 0, 0, 0, 1, 300, 600, 1, 0, 0, 0, 0, '', '', '', '');
INSERT INTO tblCoOptsN VALUES ('Province', 'Postal', 'Reg No.', 'Cheque', 'Customer', 'Vendor', 'Record', 'Open', 'Vend Inv #', 'Voucher',
    'Book Value', 'Tax Value', 'Depreciation Method 3', 'Depreciation Method 4', 'Depreciation Method 5', 0, 0, 0,
    'Contact', 'Contact2', 'Buyout Cost Edit', 'Unit Cost', 'Building', 'Floor', 'Room',
    'PROFIT AFTER TAX', 'PROFIT BEFORE TAX', 'GROSS PROFIT', 'OPERATING PROFIT', 'City', 0, 'Buyer', GETDATE());
INSERT INTO tblPOSOpts (bitDisablePOS, bitAllowDisc, bitAllowAcctSales, bitAllowReturns, bitAllowVoids, intPOSPrcOpts, bitCashMode, bitAllowCheque, bitAllowCC, bitAllowGC, bitAutoPrint, bitPOSAIBC, strPosPricelist, bitUsePosPricelist)
VALUES (0, 1, 1, 1, 1, 3, 0, 1, 1, 1, 1, 0, '', 0);
INSERT INTO tblLastIDs (lngInvNumber, lngSONumber, lngQuoteNumber, lngPINumber, lngPONumber, lngRCNumber, lngDPNumber, lngJENumber, lngCNNumber, lngDNNumber, lngRQNumber, lngQuSysNumber, lngGVNumber, lngTKNumber, lngSHNumber, lngMSNumber,
    lngCRNumber, lngRFQNumber, lngPSNumber, lngDANumber, lngWONumber, lngJBNumber, lngWPNumber, lngIWONumber, lngPYNumber, lngCBNumber, lngPRONumber, lngBMNumber, lngBMINumber, lngATNumber, lngRXNumber, lngOXNumber)
VALUES (0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0);
GO

INSERT INTO tblUsers (strUserName, strName, strCellNumber, strEmail, strPassword, uID, dteCreated, blnIsLockedOut, blnMustChange)
VALUES ('Administrator', 'Administrator', '', '', 'BdOTlPCnjisD6dpCJP/jpjwYpwku468JSAsHYXDOix4tiYVaJSaGCGKejhqigxyG', NEWID(), GETDATE(), 0, 0);
UPDATE tblUsers SET
    [blnIsAdmin] = 1,
    [blnCompany] = 1,
    [blnCoFileHandle] = 1,
    [blnGL] = 1,
    [blnPayables] = 1,
    [blnPayPayments] = 1,
    [blnReceivables] = 1,
    [blnRecReceipts] = 1,
    [blnInventory] = 1,
    [blnInvAdjust] = 1,
    [blnInvCount] = 1,
    [blnSMS] = 1,
    [blnBusMgr] = 1,
    [blnPOS] = 1,
    [blnProjects] = 1,
    [blnCashBook] = 1,
    [blnReminders] = 1,
    [blnMarketing] = 1,
    [blnCollection] = 1,
    [blnPOSCash] = 1,
    [blnCoAdmin] = 1,
    [blnMainSum] = 1,
    [blnAcctSets] = 1,
    [blnJournal] = 1,
    [blnBankTrans] = 1,
    [blnBankRecon] = 1,
    [blnAPPurch] = 1,
    [blnAPTax] = 1,
    [blnARCredit] = 1,
    [blnARSales] = 1,
    [blnARBatch] = 1,
    [blnInvPricelists] = 1,
    [blnInvLoc] = 1,
    [blnInvCats] = 1,
    [blnInvAssbly] = 1,
    [blnInvTrans] = 1,
    [blnSMSCredits] = 1,
    [blnPOSDrop] = 1,
    [blnBulkSMS] = 1,
    [blnGLExpense] = 1,
    [blnDeposits] = 1,
    [blnInvPDT] = 1,
    [blnARPersons] = 1,
    [blnAPBatch] = 1,
    [blnAPBrowser] = 1,
    [blnARBrowser] = 1,
    [blnTemplates] = 1,
    [blnAREmail] = 1,
    [blnWHRec] = 1,
    [blnWHPick] = 1,
    [blnWHBatch] = 1,
    [blnFiles] = 1,
    [blnCycle] = 1,
    [blnInterest] = 1,
    [blnAPOrders] = 1,
    [blnAPReq] = 1,
    [blnAROrders] = 1,
    [blnARQuotes] = 1,
    [blnARQuSys] = 1,
    [blnWHStPick] = 1,
    [blnInvBrowser] = 1,
    [blnWHShp] = 1,
    [blnWHPrPack] = 1,
    [blnWHCont] = 1,
    [blnWHMani] = 1,
    [blnWHShBrow] = 1,
    [blnJobCost] = 1,
    [blnDept] = 1,
    [blnSubLedger] = 1,
    [blnCLetters] = 1,
    [blnTop20] = 1,
    [blnTransTab] = 1,
    [blnRecPayJournal] = 1,
    [blnARCats] = 1,
    [blnInvDiscMatrix] = 1,
    [blnARBlockDesc] = 1,
    [blnARBlockUnit] = 1,
    [blnARBlockDiscount] = 1,
    [blnAPBlockDesc] = 1,
    [blnAPBlockUnit] = 1,
    [blnAPBlockDiscount] = 1,
    [blnWHDelDriver] = 1,
    [blnWHDelVehicle] = 1,
    [blnWHDelRoute] = 1,
    [blnARCreditRequests] = 1,
    [blnBITab] = 1,
    [blnBICubeAdd] = 1,
    [blnBICubeEdit] = 1,
    [blnBICubeDelete] = 1,
    [blnBIViewAdd] = 1,
    [blnBIViewEdit] = 1,
    [blnBIViewDelete] = 1,
    [blnARSendPricelists] = 1,
    [blnInvNumConv] = 1,
    [blnInvSerialTypes] = 1,
    [blnAPCats] = 1,
    [blnARPrintPreview] = 1,
    [blnARCNChangesAllowed] = 1,
    [blnARPriceChangeAllowed] = 1,
    [blnAPDNChangesAllowed] = 1,
    [blnARInvoiceAdjAllowed] = 1,
    [blnARAllowCreditNotesAndRequestItems] = 1,
    [blnAPPaymentApprovals] = 1,
    [blnInvForecasting] = 1,
    [blnInvBarcode] = 1,
    [blnInvItemCostUpdater] = 1,
    [blnInvItemRenaming] = 1,
    [blnAPECOMSettings] = 1,
    [blnAPShowStatsOnDocs] = 1,
    [blnARShowStatsOnDocs] = 1,
    [blnGLOpenItemAlloc] = 1,
    [blnGLLR] = 1,
    [blnGLLRFin] = 1,
    [blnGLLRFinBalSheetStd] = 1,
    [blnGLLRFinBalSheetComp] = 1,
    [blnGLLRFinIncomeStd] = 1,
    [blnGLLRFinIncomeComp] = 1,
    [blnGLLRFinIncomeMulti] = 1,
    [blnGLLRFinIncomeGP] = 1,
    [blnGLLRFinIncomeMini] = 1,
    [blnGLLRFinTrialBal] = 1,
    [blnGLLRFinPerMovement] = 1,
    [blnGLLRFinMultiCompany] = 1,
    [blnGLLRTran] = 1,
    [blnGLLRTranLedger] = 1,
    [blnGLLRTranEntryType] = 1,
    [blnGLLRTranTax] = 1,
    [blnGLLRTranDocTran] = 1,
    [blnGLLRBudgets] = 1,
    [blnGLLRBudgetsAmounts] = 1,
    [blnGLLRBudgetsCompIncome] = 1,
    [blnGLLRBudgetsCompIncomeF] = 1,
    [blnGLLRBudgetsCompBalSheet] = 1,
    [blnGLLRDept] = 1,
    [blnGLLRDeptBalSheetStd] = 1,
    [blnGLLRDeptIncomeStd] = 1,
    [blnGLLRDeptIncomeComp] = 1,
    [blnGLLRDeptTrialBal] = 1,
    [blnGLLRDeptLedger] = 1,
    [blnGLLRDeptBudgetAmounts] = 1,
    [blnGLLRDeptCompIncome] = 1,
    [blnGLLRLists] = 1,
    [blnGLLRListsAccounts] = 1,
    [blnGLLRListsAccountSets] = 1,
    [blnGLLRListsJournalCodes] = 1,
    [blnGLCR] = 1,
    [blnGLCRFin] = 1,
    [blnGLCRFinIncome] = 1,
    [blnGLCRFinIncomeMulti] = 1,
    [blnGLCRTran] = 1,
    [blnGLCRTranAlloc] = 1,
    [blnGLCRTranAllocMissing] = 1,
    [blnGLCRBudget] = 1,
    [blnGLCRBudgetCompBudget] = 1,
    [blnGLCRLists] = 1,
    [blnGLCRListsProfitCenters] = 1,
    [blnAPPR] = 1,
    [blnAPPRFin] = 1,
    [blnAPPRFinVendorAged] = 1,
    [blnAPPRTran] = 1,
    [blnAPPRTranVendorPurchases] = 1,
    [blnAPPRTranPendingPurchaseOrders] = 1,
    [blnAPPRTranPendingPurchaseReq] = 1,
    [blnAPPRTranVendorTran] = 1,
    [blnAPPRLists] = 1,
    [blnAPPRListsVendors] = 1,
    [blnAPPRListsContacts] = 1,
    [blnARRR] = 1,
    [blnARRRFin] = 1,
    [blnARRRFinCustAged] = 1,
    [blnARRRFinCallSheet] = 1,
    [blnARRRFinCustStatements] = 1,
    [blnARRRFinSalesStatements] = 1,
    [blnARRRFinInvoiceGP] = 1,
    [blnARRRFinCustProfiability] = 1,
    [blnARRRFinCustSalesTargets] = 1,
    [blnARRRFinCustSalesTrends] = 1,
    [blnARRRFinSPPerf] = 1,
    [blnARRRFinSPTargets] = 1,
    [blnARRRTran] = 1,
    [blnARRRTranCustSales] = 1,
    [blnARRRTranSPSales] = 1,
    [blnARRRTranSPMissing] = 1,
    [blnARRRTranInvoiceDocs] = 1,
    [blnARRRTranCashUp] = 1,
    [blnARRRTranPendingSalesOrders] = 1,
    [blnARRRTranClosedSalesOrders] = 1,
    [blnARRRTranCredits] = 1,
    [blnARRRTranCustTran] = 1,
    [blnARRRTranOpenQuotes] = 1,
    [blnARRRLists] = 1,
    [blnARRRListsPricelist] = 1,
    [blnARRRListsCustomers] = 1,
    [blnARRRListsSalesPersons] = 1,
    [blnARRRListsContactsList] = 1,
    [blnIR] = 1,
    [blnIRFin] = 1,
    [blnIRFinInvAged] = 1,
    [blnIRFinInvValuation] = 1,
    [blnIRFinLocSum] = 1,
    [blnIRFinInvLoc] = 1,
    [blnIRFinQuantity] = 1,
    [blnIRFinQuantityLoc] = 1,
    [blnIRFinInvSalesTargets] = 1,
    [blnIRTran] = 1,
    [blnIRTranInvSales] = 1,
    [blnIRTranInvTran] = 1,
    [blnIRTranInvLedger] = 1,
    [blnIRTranInvLedgerLoc] = 1,
    [blnIRTranNegInvCorrections] = 1,
    [blnIRTranPricelistChangeLog] = 1,
    [blnIRTranSegInvMovement] = 1,
    [blnIRTranSegInvSales] = 1,
    [blnIRTranSerializedItemTracking] = 1,
    [blnIRLists] = 1,
    [blnIRListsPricing] = 1,
    [blnIRListsInventory] = 1,
    [blnIRListsStockCountSheets] = 1,
    [blnIRListsAdjustments] = 1,
    [blnWR] = 1,
    [blnWROrders] = 1,
    [blnWROrdersPendingPurchaseOrders] = 1,
    [blnWROrdersPendingSalesOrders] = 1,
    [blnPOSR] = 1,
    [blnPOSRFin] = 1,
    [blnPOSRFinDrawerClosing] = 1,
    [blnPOSRFinCashierVariance] = 1,
    [blnPOSRLists] = 1,
    [blnPOSRListsCashDrawers] = 1,
    [blnBR] = 1,
    [blnBRProj] = 1,
    [blnBRProjTender] = 1,
    [blnBRProjAlloc] = 1,
    [blnBRProjMissingAllow] = 1,
    [blnBRProjSalesMatrix] = 1,
    [blnBRProjPurchMatrix] = 1,
    [blnBRProjCombinedMatrix] = 1,
    [blnBRProjActvsBudget] = 1,
    [blnBRAdmin] = 1,
    [blnBRAdminHistory] = 1,
    [blnSMSRLog] = 1,
    [blnGLJournalReports] = 1,
    [blnGLTransactionReports] = 1,
    [blnAPPaymentsReports] = 1,
    [blnAPTransactionsReports] = 1,
    [blnARReceiptsReports] = 1,
    [blnARTransactionsReports] = 1,
    [blnISalesReports] = 1,
    [blnITransactionsReports] = 1,
    [blnSMSR] = 1,
    [blnFHQCanApprove] = 1,
    [blnFHQCreatePurchaseOrder] = 1,
    [blnARViewMarginPercentage] = 1,
    [blnAPPendingPayApprovals] = 1,
    [blnGLLRTranCashBook] = 1,
    [blnAPPRTranVendAccrual] = 1,
    [blnIRListsItemWhereUsed] = 1,
    [blnIRTranBillOfMaterials] = 1,
    [blnAPBulkRFQ] = 1,
    [blnInvProdSchedule] = 1,
    [blnIRListsProductionSchedule] = 1,
    [blnAPPRTranBulkRFQ] = 1,
    [blnRecReceiptsReversal] = 1,
    [blnARRRTranSalesSummary] = 1,
    [blnDashMain] = 1,
    [blnDashAR] = 1,
    [blnARChangeCustOnSO] = 1,
    [blnARChangeCustOnSQ] = 1,
    [blnAPOrdersRemove] = 1,
    [blnAPReqRemove] = 1,
    [blnAROrdersRemove] = 1,
    [blnARQuotesRemove] = 1,
    [blnARCreditRequestsRemove] = 1,
    [blnAPBlockTax] = 1,
    [blnARBlockTax] = 1,
    [blnAPBulkRFQRemove] = 1,
    [blnARQuSysRemove] = 1,
    [blnWHStPickRemove] = 1,
    [blnWHRecRemove] = 1,
    [blnWHShpRemove] = 1,
    [blnWHContRemove] = 1,
    [blnARMatrixType] = 1,
    [blnARMatrixTypeEdit] = 1,
    [blnARMatrixTypeRemove] = 1,
    [blnIRTranInvEfficiency] = 1,
    [blnInvLotNumExpiryDates] = 1,
    [blnARRRTranMatrixTypeChangeLog] = 1,
    [blnInvBulkLabelPrinting] = 1,
    [bitInvVoucher] = 1,
    [blnInvShowItemCost] = 1,
    [bitInvWebstoreSync] = 1,
    [bitARVoucerReprint] = 1,
    [blnARChangeDocInfo] = 1,
    [blnAPChangeDocInfo] = 1,
    [blnFADepreciateAsset] = 1,
    [blnFAAssets] = 1,
    [blnFAAssetTypes] = 1,
    [blnFADepreciationMethods] = 1,
    [blnFACostTypes] = 1,
    [blnFADisposalMethods] = 1,
    [blnFAR] = 1,
    [blnFARSummary] = 1,
    [blnFARAssetListing] = 1,
    [blnFARDisposals] = 1,
    [blnFARDepreciationListing] = 1,
    [blnFARAssetPurchases] = 1,
    [blnFARAssetEfficiency] = 1,
    [blnInvDimensions] = 1,
    [blnInvValueBasedPrice] = 1,
    [blnInvValueBasedPriceEdit] = 1,
    [blnInvValueBasedPriceRemove] = 1,
    [blnFARTran] = 1,
    [blnFARLists] = 1,
    [blnARSOAdjAllowed] = 1,
    [blnARSQAdjAllowed] = 1,
    [blnARFHQAdjAllowed] = 1,
    [blnARCNAdjAllowed] = 1,
    [blnARCRAdjAllowed] = 1,
    [blnARCreditNotes] = 1,
    [blnARChangeDept] = 1,
    [blnAPInvoiceAdjAllowed] = 1,
    [blnAPPOAdjAllowed] = 1,
    [blnAPPRAdjAllowed] = 1,
    [blnARChangeCenter] = 1,
    [bitPOSEnableEditDiscount] = 1,
    [blnPOSOrders] = 1,
    [blnPOSQuotes] = 1,
    [blnPOSConvertOrders] = 1,
    [blnPOSConvertQuotes] = 1,
    [blnPOSAuthPayByAccount] = 1,
    [blnPOSAuthoriseRefunds] = 1,
    [blnARCreditBlockSI] = 1,
    [blnARCreditBlockSO] = 1,
    [blnARDeliveryAdvice] = 1,
    [blnARDeliveryAdviceRemove] = 1,
    [blnInvCanChangeSellingPrice] = 1,
    [blnARSalesPersonChangeApproval] = 1,
    [blnIRFinInvCostAnalysis] = 1,
    [blnMFWorkOrders] = 1,
    [blnMFJobs] = 1,
    [blnMFJobAdjustApproval] = 1,
    [blnMFProductionSchedule] = 1,
    [blnMFPostWIP] = 1,
    [blnMFBillOfMaterial] = 1,
    [blnMFBOMAdjustApproval] = 1,
    [blnMFWorkCentres] = 1,
    [blnMFLabour] = 1,
    [blnMFMachinery] = 1,
    [blnMFTransferJobs] = 1,
    [blnMFR] = 1,
    [blnMFRTran] = 1,
    [blnMFRWorkInProgress] = 1,
    [blnMFRProdVariance] = 1,
    [blnMFRManVariance] = 1,
    [blnMFRLists] = 1,
    [blnMFRBillOfMaterial] = 1,
    [blnMFRResource] = 1,
    [blnMFRItemWhereUsed] = 1,
    [blnMFRSerialLotOutOfSeq] = 1,
    [blnMFRMRP] = 1,
    [blnInvWorkOrder] = 1,
    [blnInvIntReq] = 1,
    [blnInvIssReq] = 1,
    [blnARRRTranCustAccrual] = 1,
    [blnARRRFinOrderStatement] = 1,
    [blnIRListsInvIntReq] = 1,
    [blnMFCloseJobs] = 1,
    [blnFAAssetsDisposal] = 1,
    [blnFAAssetsLocations] = 1,
    [blnFARAssetRegister] = 1,
    [blnDashAP] = 1,
    [blnDashInventory] = 1,
    [blnDashWarehouse] = 1,
    [blnAPSetupPOApprovers] = 1,
    [blnApprovePurchaseOrders] = 1,
    [blnMFRWCTransfer] = 1,
    [blnInvCatMarginApproval] = 1,
    [blnMobSa] = 1,
    [blnMobSaOrdProcess] = 1,
    [blnMobSaGeoTrack] = 1,
    [blnMobPhDash] = 1,
    [blnMobPhDashBankBal] = 1,
    [blnMobPhDashSalesItemComp] = 1,
    [blnMobPhDashSalesCustCat] = 1,
    [blnMobPhDashOutCustCat] = 1,
    [blnMobPhDashCustVendBal] = 1,
    [blnMobPhDashInvQty] = 1,
    [blnMobPhDashSalesPerf] = 1,
    [blnMobPhPOApproval] = 1,
    [blnMobPhDashTimesheet] = 1,
    [blnBRProjClaimStatement] = 1,
    [blnARRRTranCancelSalesDocs] = 1,
    [blnAREditDeliveryMethod] = 1,
    [blnInvIsRepackaging] = 1,
    [blnIRRepackaging] = 1,
    [blnContractBilling] = 1,
    [blnContractBillingType] = 1,
    [blnProcessContractBilling] = 1,
    [blnARRRecurringInvoice] = 1,
    [blnARRContractExpiry] = 1,
    [blnARRContractReconciliation] = 1,
    [blnAPReOrders] = 1,
    [blnARShipmentsAuditTrail] = 1,
    [blnWHDelMethod] = 1,
    [blnDashBusiness] = 1,
    [blnIRTranLotNumMovement] = 1,
    [blnBankManager] = 1,
    [blnAPPRTranInvoiceDocs] = 1,
    [blnMFRJobStatus] = 1,
    [blnARSalesOrderEDI] = 1,
    [blnInvWorkCentres] = 1,
    [blnAPGRVAdjustmentApproval] = 1,
    [blnAPReturnSelection] = 1,
    [blnAPReturnAdjustmentApproval] = 1,
    [blnARDAAdjustmentApproval] = 1,
    [blnMFReverseJobs] = 1,
    [blnMFReverseJobEditQty] = 1,
    [blnIRFinInvBin] = 1,
    [blnAPPriceChangeAllowed] = 1,
    [blnGLMergeAccounts] = 1,
    [blnARConfirmDeliveryAllowed] = 1,
    [blnGLContracts] = 1,
    [blnGLLRContracts] = 1,
    [blnGLLRContractsMonthly] = 1,
    [blnGLLRContractsIncomeStatement] = 1,
    [blnAPBuyers] = 1,
    [blnBRProjResources] = 1,
    [blnBRProjFinInfo] = 1,
    [blnBRProjChecklist] = 1,
    [blnBRProjCashFlow] = 1,
    [blnBinTransfer] = 1,
    [blnAPVenReconTypes] = 1,
    [blnAPVenRecon] = 1,
    [blnAPVenReconWorksheet] = 1,
    [blnARPODManagement] = 1,
    [blnInvEmployee] = 1,
    [blnAPSetupIRApprovers] = 1,
    [blnApproveInventoryRequistion] = 1,
    [blnIBTBranchTransOrder] = 1,
    [blnIBTBranchTrans] = 1,
    [blnIBTBranchTransReceipt] = 1,
    [blnIBTGoodInTransitRpt] = 1,
    [blnARSoftBOMConfiguration] = 1,
    [blnIRFinInvPurchaseTargets] = 1,
    [blnAPPRBudOnPRApproval] = 1,
    [blnAPBudgetAnalysis] = 1,
    [blnMFBlockDesc] = 1,
    [blnAPETIMSPurchasesTrans] = 1,
    [blnOverBudgetReq] = 1,
    [blnNonBudgetReq] = 1,
    [blnMFBOMItemCostsOnReport] = 1
WHERE strUserName = 'Administrator';
INSERT INTO tblUsersDocs (strUserName, strInvNumber, strSONumber, strQuoteNumber, strPINumber, strPONumber, strRCNumber, strDPNumber, strJENumber, strCNNumber, strDNNumber, strRQNumber, strQuSysNumber, strGRVNumber, strTKNumber, strSHNumber, strMSNumber, strCRNumber, strRFQNumber, strPSNumber, strDANumber, strWONumber, strJBNumber, strWPNumber, strIWONumber, strPYNumber, strCBNumber, strPRONumber, strBMNumber, dteUpdated)
VALUES ('Administrator', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', GETDATE());
INSERT INTO tblUserDates (strUserName, bitGLAllowTransInFuture, bitGLAllowSessionInFuture, bitAPAllowTransInFuture, bitAPAllowSessionInFuture, bitARAllowTransInFuture, bitARAllowSessionInFuture,
    bitInvAllowTransInFuture, bitInvAllowSessionInFuture, bitWHAllowTransInFuture, bitWHAllowSessionInFuture, bitManAllowTransInFuture, bitManAllowSessionInFuture,
    bitPOSAllowTransInFuture, bitPOSAllowSessionInFuture, bitFAAllowTransInFuture, bitFAAllowSessionInFuture)
VALUES ('Administrator', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1);
GO

-- Accounts: intAccType 1 assets, 2 liabilities, 3 equity, 4 income, 5 expenses.
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitBank, bitDefBank, bitIsLinkedAccount, bitRecon) VALUES ('1000', 'Bank Account', 1, 1, 2, 'ZAR', 1, 1, 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkAR, bitIsLinkedAccount) VALUES ('1100', 'Accounts Receivable', 1, 1, 3, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitInventory) VALUES ('1200', 'Inventory', 1, 1, 5, 'ZAR', 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkDelAdvice, bitIsLinkedAccount) VALUES ('1250', 'Delivery Advice Accrual', 1, 1, 9, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkPrePay, bitIsLinkedAccount) VALUES ('1300', 'Vendor Prepayments', 1, 1, 9, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency) VALUES ('1400', 'VAT Input', 1, 1, 9, 'ZAR');
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkAP, bitIsLinkedAccount) VALUES ('2000', 'Accounts Payable', 2, 1, 13, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency) VALUES ('2400', 'VAT Output', 2, 1, 15, 'ZAR');
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkDeposit, bitIsLinkedAccount) VALUES ('2100', 'Customer Deposits', 2, 1, 14, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkREarnings, bitIsLinkedAccount) VALUES ('3000', 'Retained Earnings', 3, 1, 27, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkCEarnings, bitIsLinkedAccount) VALUES ('3100', 'Current Earnings', 3, 1, 28, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency) VALUES ('4000', 'Sales', 4, 1, 30, 'ZAR');
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkPurDisc, bitIsLinkedAccount) VALUES ('4100', 'Purchase Discounts', 4, 1, 32, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency) VALUES ('5000', 'Cost of Sales', 5, 1, 35, 'ZAR');
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkAssCosts, bitIsLinkedAccount) VALUES ('6000', 'General Expenses', 5, 1, 37, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkSalesDisc, bitIsLinkedAccount) VALUES ('6100', 'Sales Discounts', 5, 1, 36, 'ZAR', 1, 1);
INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkAdjWriteOff, bitIsLinkedAccount) VALUES ('6200', 'Stock Adjustments', 5, 1, 37, 'ZAR', 1, 1);
-- Customers pay in cash into the bank account (the receipts' Paid By list, and the sales
-- invoices' tenders).
INSERT INTO tblTenderTypes (strName, strDescription, intGLNumber, bitInActive, bitAccount, intDisplayOrder, bitSalesInvoice) VALUES ('Cash', 'Cash', '1000', 0, 0, 1, 1);
GO

-- The account legend (each type's number range) and the account-number format the account card
-- uses: one four-digit segment, whose codes are the account numbers.
INSERT INTO tblAccountsLegend (intAccType, intGLNumberFrom, intGLNumberTo) VALUES (1, 1000, 1999), (2, 2000, 2999), (3, 3000, 3999), (4, 4000, 4999), (5, 5000, 9999);
INSERT INTO tblGLSegmentFormatSetup (strGLAccountSegment, strSeg1Name, intSeg1Format, intSeg1Length, bitIsUsed) VALUES ('0000', 'Account', 0, 4, 1);
INSERT INTO tblGLSegmentSetup (intSegmentId, strCode, strDescription, bitIsPrimary, intAccType, intAccClass, intGroupCode) SELECT 1, intGLNumber, strDesc, 1, intAccType, intAccClass, intGroupCode FROM tblAccounts;
GO

INSERT INTO tblTerms (strTerm, intAllowedIn, intNetDue, intNetCalcBy, decSettleDisc, intSettleDays, intSettleCalcBy, intStatCalculated, bitCOD, bitDefCustomers, bitDefVendors, intTermType, intCalCalcBy, intISMonths, bitIsHP)
VALUES ('30 Days', 2, 30, 0, 0, 0, 0, 0, 0, 1, 1, 0, 0, 0, 0);
INSERT INTO tblCustomerCat (strCustCategory, strDesc, bitInactive, dteSystemDate) VALUES ('GENERAL', 'General', 0, GETDATE());
INSERT INTO tblVendorCat (strVendCategory, strDesc, bitInactive) VALUES ('GENERAL', 'General', 0);
INSERT INTO tblPriceData (strPricelist, strDesc, bitInactive, bitPriceIncl, dteLastUpdated) VALUES ('REGULAR', 'Regular', 0, 0, GETDATE());
INSERT INTO tblCustomers (strCustName, strCustDesc, strStreet1, strCity, strPhone, strEmail, strCurrency, strCountryCode, intGLNumberAR, decCreditLimit, bitInactive, dteSince)
VALUES ('Cash Customer', 'Cash Customer', '', 'Cape Town', '', '', 'ZAR', 'ZA', '1100', 0, 0, '2026-01-01');
INSERT INTO tblCustomers (strCustName, strCustDesc, strStreet1, strCity, strPhone, strEmail, strCurrency, strCountryCode, intGLNumberAR, decCreditLimit, bitInactive, dteSince)
VALUES ('Blue Bay Traders', 'Blue Bay Traders', '12 Harbour Street', 'Durban', '031 555 0100', 'accounts@bluebay.example', 'ZAR', 'ZA', '1100', 50000, 0, '2026-01-01');
INSERT INTO tblVendors (strVendName, strVendDesc, strStreet1, strCity, strPhone, strEmail, strCurrency, strCountryCode, intGLNumberAP, intExpAcct, bitInventoryVendor, bitExpenseVendor, bitInactive, dteSince, dteLastUpdated, uID, strStreet2, strProvince, strPostal, strCellPhone, strFax, strVAT, strCK, intDelMethod, strContact, strField1, strField2, strField3, strField4, strField5, strField6, strNotes, strCountry, strTerm, strField7, strField8, strField9, strField10, strField11, strField12, strTenderType, strWebsite, strVendCategory, strTaxCode)
VALUES ('Acme Supplies', 'Acme Supplies', '5 Industrial Road', 'Johannesburg', '011 555 0200', 'sales@acme.example', 'ZAR', 'ZA', '2000', '5000', 1, 0, 0, '2026-01-01', GETDATE(), NEWID(), '', '', '', '', '', '', '', 0, '', '', '', '', '', '', '', '', 'South Africa', '30 Days', '', '', '', '', '', '', 'On Account', '', 'GENERAL', 'S');
INSERT INTO tblVendors (strVendName, strVendDesc, strStreet1, strCity, strPhone, strEmail, strCurrency, strCountryCode, intGLNumberAP, intExpAcct, bitInventoryVendor, bitExpenseVendor, bitInactive, dteSince, dteLastUpdated, uID, strStreet2, strProvince, strPostal, strCellPhone, strFax, strVAT, strCK, intDelMethod, strContact, strField1, strField2, strField3, strField4, strField5, strField6, strNotes, strCountry, strTerm, strField7, strField8, strField9, strField10, strField11, strField12, strTenderType, strWebsite, strVendCategory, strTaxCode)
VALUES ('City Power', 'City Power', '1 Civic Centre', 'Cape Town', '021 555 0300', '', 'ZAR', 'ZA', '2000', '6000', 0, 1, 0, '2026-01-01', GETDATE(), NEWID(), '', '', '', '', '', '', '', 0, '', '', '', '', '', '', '', '', 'South Africa', '30 Days', '', '', '', '', '', '', 'On Account', '', 'GENERAL', 'S');
GO

INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('GEN', 'General', 0);
INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, intExpAcct, strBuyUnit, strStockUnit, strSellUnit, decBuyToStock, decSellFromStock, decLastPPUnit, bitInactive, dteLastUpdated)
VALUES ('WIDGET', 'Widget', 1, 'GEN', '5000', 'Each', 'Each', 'Each', 1, 1, 10, 0, GETDATE());
INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, intExpAcct, strBuyUnit, strStockUnit, strSellUnit, decBuyToStock, decSellFromStock, decLastPPUnit, bitInactive, dteLastUpdated)
VALUES ('GADGET', 'Gadget', 1, 'GEN', '5000', 'Each', 'Each', 'Each', 1, 1, 25, 0, GETDATE());
INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, intExpAcct, strBuyUnit, strStockUnit, strSellUnit, decBuyToStock, decSellFromStock, decLastPPUnit, bitInactive, dteLastUpdated)
VALUES ('INSTALL', 'Installation', 4, 'GEN', '4000', 'Hour', 'Hour', 'Hour', 1, 1, 0, 0, GETDATE());
-- The stock items' revenue, stock and cost-of-sales accounts, which their sales post to.
UPDATE tblInv SET intGLRevenue = '4000', intGLAsset = '1200', intGLExpCOGS = '5000' WHERE intType = 1;
INSERT INTO tblInvVend (strPartNumber, strVendName, strItemCode, strItemDesc, intWarrantyDays, decPrice, bitPreferred) VALUES ('WIDGET', 'Acme Supplies', 'AC-W1', 'Widget', 0, 10, 1);
INSERT INTO tblInvVend (strPartNumber, strVendName, strItemCode, strItemDesc, intWarrantyDays, decPrice, bitPreferred) VALUES ('GADGET', 'Acme Supplies', 'AC-G1', 'Gadget', 0, 25, 1);
-- The items' texts the sales lines read (blank, as the item form saves them), their default sale quantity and regular selling prices, their category's margin alert, and the customers on that price list with the settings the sales and receipts forms read.
UPDATE tblInv SET strField1 = '', strField2 = '', strField3 = '', strField4 = '', strField5 = '', strField6 = '', strSellStockUnit = strStockUnit, strDimProCode = '', strExtendedDesc = '', strUnitOfMeasure = '', decDefSaleQty = 1;
-- The regular list's first dated period (as the price list form starts one: from the earliest date to a year after the year end), which its item prices belong to.
INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate, bitInactive, dteLastUpdated) VALUES ('5E6D1C2A-0B3F-4A8E-9C71-2D4F6A8B0C13', 'REGULAR', '1900-01-01', '2027-12-31', 0, GETDATE());
INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('5E6D1C2A-0B3F-4A8E-9C71-2D4F6A8B0C13', 'WIDGET', 'REGULAR', 20);
INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('5E6D1C2A-0B3F-4A8E-9C71-2D4F6A8B0C13', 'GADGET', 'REGULAR', 45);
INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('5E6D1C2A-0B3F-4A8E-9C71-2D4F6A8B0C13', 'INSTALL', 'REGULAR', 0);
UPDATE tblInvCat SET intAlertOnMinMarginPerc = 0;
UPDATE tblCustomers SET strPricelist = 'REGULAR', strTerm = '30 Days', strVAT = '', strCellPhone = '', intDelMethod = 0, intPartialBackorders = 0, strMatrixType = '', strStreet2 = '', strSuburb = '', strProvince = '', strPostal = '', strCountry = 'South Africa', strTenderType = '', intNAPrintMethod = 0;
GO

-- The stock: one store, MAIN, that sells, receives and takes returns, with one shelf (bin A1) that
-- receives and stocks; Administrator's default location. The items are kept there
-- under their account sets (stock on the Inventory account, the service's revenue on Sales), the
-- stock items in the shelf: 10 widgets at 10.00 and 4 gadgets at 25.00 as opening balances (as
-- the opening balance entry keeps them: on hand and opening quantity and value), their 200.00 on
-- the Inventory account against Retained Earnings, so the ledger balances.
INSERT INTO tblAccountSets (strAcctSet, intGLAsset, strDesc, blnInactive, blnService, blnBuyout, intGLRevenue, intGLExpCOGS, intGLVariance) VALUES ('STOCK', '1200', 'Stock', 0, 0, 0, '4000', '5000', '6000');
INSERT INTO tblAccountSets (strAcctSet, intGLAsset, strDesc, blnInactive, blnService, blnBuyout, intGLRevenue, intGLExpCOGS, intGLVariance) VALUES ('SERVICE', '1200', 'Services', 0, 1, 0, '4000', '5000', '6000');
INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault, bitVendReceive, bitVendReturn, bitCustReturn, bitCustSale) VALUES ('MAIN', 0, 'Main store', 1, 1, 1, 1, 1);
INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitPickingBin, bitReceivingBin, bitProductionBin, bitStockingBin, bitInactive) VALUES ('MAIN', 'A1', 'Shelf', 0, 1, 0, 1, 0);
UPDATE tblUsers SET strLocName = 'MAIN' WHERE strUserName = 'Administrator';
UPDATE tblInv SET strAcctSet = CASE WHEN intType = 1 THEN 'STOCK' ELSE 'SERVICE' END;
UPDATE tblInv SET decSumOnHand = 10, decSumAvail = 10, decSumValue = 100, decSumOpenQty = 10, decSumOpenValue = 100 WHERE strPartNumber = 'WIDGET';
UPDATE tblInv SET decSumOnHand = 4, decSumAvail = 4, decSumValue = 100, decSumOpenQty = 4, decSumOpenValue = 100 WHERE strPartNumber = 'GADGET';
INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, decOpenQty, decOpenValue, bitInactive, bitDefault)
SELECT strPartNumber, 'MAIN', strAcctSet, decSumOnHand, 0, decSumAvail, 0, decSumValue, decSumOpenQty, decSumOpenValue, 0, 1 FROM tblInv;
INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, decMaximumQty, bitAllowed, bitDefault, decOpenQty, decOpenValue)
SELECT i.strPartNumber, b.strLocName, b.lngId, i.decSumAvail, 0, i.decSumOnHand, 0, 1, 1, i.decSumOpenQty, i.decSumOpenValue FROM tblInv i, tblInvLocBin b WHERE i.intType = 1 AND b.strLocName = 'MAIN' AND b.strBinCode = 'A1';
UPDATE tblAccounts SET decOpenBalance = 200, decBalance = 200, bitUsed = 1 WHERE intGLNumber IN ('1200', '3000');
GO

-- Value added tax: one definition (input and output accounts) and the standard-rated and exempt codes for all journals.
INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct, dteSystemDate) VALUES ('VAT', '1400', '2400', GETDATE());
INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals) VALUES ('S', 'Standard rate', 0);
INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals) VALUES ('E', 'Exempt', 0);
INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, decRate, bitIncluded, intStatus) VALUES ('S', 'VAT', 15, 0, 0);
INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, decRate, bitIncluded, intStatus) VALUES ('E', 'VAT', 0, 0, 2);
GO

-- The company logo prints on every kind of document (the one row of logo options).
INSERT INTO tblCoLogoOpts (bitLogoAPInvoices) VALUES (1);
GO
