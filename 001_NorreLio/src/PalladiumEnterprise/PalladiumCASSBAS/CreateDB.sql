-- CreateDB: the company database (one per company, paldb<Company>). Run by CASSBAS batch by
-- batch (a batch ends at a line holding only GO) on a connection to the new, empty database.
-- Plain T-SQL: the split function, the tables, then the procedures and functions the data
-- layers call, module by module (007 RennoLia, 010 Palladium.DAL).
-- The tables hold the columns the program's code reads and writes. Where the program inserts
-- positionally (INSERT INTO t VALUES ...), the columns follow that order; a slot that no
-- statement names is colN. A column clUsers reads but nothing writes is a computed NULL, so
-- clUsers' positional INSERT stays valid.

-- Splits a delimited list into a one-column table ([Value]); used as
-- "x IN (SELECT * FROM fnSplitStringAsTable(@List, ','))". Empty items are left out.
CREATE FUNCTION [dbo].[fnSplitStringAsTable]
(
    @String nvarchar(max),
    @Delimiter nvarchar(10)
)
RETURNS @Result TABLE ([Value] nvarchar(4000))
AS
BEGIN
    DECLARE @Pos int;
    DECLARE @Item nvarchar(4000);
    DECLARE @DelimLen int = DATALENGTH(@Delimiter) / 2;
    IF @String IS NULL RETURN;
    WHILE LEN(@String) > 0
    BEGIN
        SET @Pos = CHARINDEX(@Delimiter, @String);
        IF @Pos = 0
        BEGIN
            SET @Item = @String;
            SET @String = '';
        END
        ELSE
        BEGIN
            SET @Item = SUBSTRING(@String, 1, @Pos - 1);
            SET @String = SUBSTRING(@String, @Pos + @DelimLen, LEN(@String));
        END
        SET @Item = LTRIM(RTRIM(@Item));
        IF LEN(@Item) > 0
            INSERT INTO @Result ([Value]) VALUES (@Item);
    END
    RETURN;
END
GO

-- ===========================================================================================
-- Tables
-- ===========================================================================================

CREATE TABLE [dbo].[tblUsers] (
    [strUserName] nvarchar(100) NOT NULL,
    [strName] nvarchar(255) NULL,
    [strCellNumber] nvarchar(100) NULL,
    [strEmail] nvarchar(255) NULL,
    [strPassword] nvarchar(255) NULL,
    [blnIsAdmin] bit NULL DEFAULT 0,
    [blnIsLockedOut] bit NULL DEFAULT 0,
    [blnMustChange] bit NULL DEFAULT 0,
    [blnCompany] bit NULL DEFAULT 0,
    [blnCoFileHandle] bit NULL DEFAULT 0,
    [blnGL] bit NULL DEFAULT 0,
    [blnPayables] bit NULL DEFAULT 0,
    [blnPayPayments] bit NULL DEFAULT 0,
    [blnReceivables] bit NULL DEFAULT 0,
    [blnRecReceipts] bit NULL DEFAULT 0,
    [blnInventory] bit NULL DEFAULT 0,
    [blnInvAdjust] bit NULL DEFAULT 0,
    [blnInvCount] bit NULL DEFAULT 0,
    [blnSMS] bit NULL DEFAULT 0,
    [blnBusMgr] bit NULL DEFAULT 0,
    [blnPOS] bit NULL DEFAULT 0,
    [blnProjects] bit NULL DEFAULT 0,
    [dteLastLogin] datetime NULL,
    [blnCashBook] bit NULL DEFAULT 0,
    [blnReminders] bit NULL DEFAULT 0,
    [blnMarketing] bit NULL DEFAULT 0,
    [blnCollection] bit NULL DEFAULT 0,
    [blnPOSCash] bit NULL DEFAULT 0,
    [blnCoAdmin] bit NULL DEFAULT 0,
    [blnMainSum] bit NULL DEFAULT 0,
    [blnAcctSets] bit NULL DEFAULT 0,
    [blnJournal] bit NULL DEFAULT 0,
    [blnBankTrans] bit NULL DEFAULT 0,
    [blnBankRecon] bit NULL DEFAULT 0,
    [blnAPPurch] bit NULL DEFAULT 0,
    [blnAPTax] bit NULL DEFAULT 0,
    [blnARCredit] bit NULL DEFAULT 0,
    [blnARSales] bit NULL DEFAULT 0,
    [blnARBatch] bit NULL DEFAULT 0,
    [blnInvPricelists] bit NULL DEFAULT 0,
    [blnInvLoc] bit NULL DEFAULT 0,
    [blnInvCats] bit NULL DEFAULT 0,
    [blnInvAssbly] bit NULL DEFAULT 0,
    [blnInvTrans] bit NULL DEFAULT 0,
    [blnSMSCredits] bit NULL DEFAULT 0,
    [blnPOSDrop] bit NULL DEFAULT 0,
    [blnBulkSMS] bit NULL DEFAULT 0,
    [blnGLExpense] bit NULL DEFAULT 0,
    [blnDeposits] bit NULL DEFAULT 0,
    [blnInvPDT] bit NULL DEFAULT 0,
    [blnARPersons] bit NULL DEFAULT 0,
    [blnAPBatch] bit NULL DEFAULT 0,
    [blnAPBrowser] bit NULL DEFAULT 0,
    [blnARBrowser] bit NULL DEFAULT 0,
    [blnTemplates] bit NULL DEFAULT 0,
    [blnAREmail] bit NULL DEFAULT 0,
    [blnWHRec] bit NULL DEFAULT 0,
    [blnWHPick] bit NULL DEFAULT 0,
    [blnWHBatch] bit NULL DEFAULT 0,
    [uID] uniqueidentifier NULL,
    [blnFiles] bit NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    [blnCycle] bit NULL DEFAULT 0,
    [blnInterest] bit NULL DEFAULT 0,
    [blnAPOrders] bit NULL DEFAULT 0,
    [blnAPReq] bit NULL DEFAULT 0,
    [blnAROrders] bit NULL DEFAULT 0,
    [blnARQuotes] bit NULL DEFAULT 0,
    [blnARQuSys] bit NULL DEFAULT 0,
    [blnWHStPick] bit NULL DEFAULT 0,
    [blnInvBrowser] bit NULL DEFAULT 0,
    [blnWHShp] bit NULL DEFAULT 0,
    [blnWHPrPack] bit NULL DEFAULT 0,
    [blnWHCont] bit NULL DEFAULT 0,
    [blnWHMani] bit NULL DEFAULT 0,
    [blnWHShBrow] bit NULL DEFAULT 0,
    [blnJobCost] bit NULL DEFAULT 0,
    [blnDept] bit NULL DEFAULT 0,
    [blnSubLedger] bit NULL DEFAULT 0,
    [blnCLetters] bit NULL DEFAULT 0,
    [blnTop20] bit NULL DEFAULT 0,
    [blnTransTab] bit NULL DEFAULT 0,
    [blnRecPayJournal] bit NULL DEFAULT 0,
    [blnARCats] bit NULL DEFAULT 0,
    [blnInvDiscMatrix] bit NULL DEFAULT 0,
    [blnARBlockDesc] bit NULL DEFAULT 0,
    [blnARBlockUnit] bit NULL DEFAULT 0,
    [blnARBlockDiscount] bit NULL DEFAULT 0,
    [blnAPBlockDesc] bit NULL DEFAULT 0,
    [blnAPBlockUnit] bit NULL DEFAULT 0,
    [blnAPBlockDiscount] bit NULL DEFAULT 0,
    [blnWHDelDriver] bit NULL DEFAULT 0,
    [blnWHDelVehicle] bit NULL DEFAULT 0,
    [blnWHDelRoute] bit NULL DEFAULT 0,
    [blnARCreditRequests] bit NULL DEFAULT 0,
    [blnBITab] bit NULL DEFAULT 0,
    [blnBICubeAdd] bit NULL DEFAULT 0,
    [blnBICubeEdit] bit NULL DEFAULT 0,
    [blnBICubeDelete] bit NULL DEFAULT 0,
    [blnBIViewAdd] bit NULL DEFAULT 0,
    [blnBIViewEdit] bit NULL DEFAULT 0,
    [blnBIViewDelete] bit NULL DEFAULT 0,
    [blnARSendPricelists] bit NULL DEFAULT 0,
    [blnInvNumConv] bit NULL DEFAULT 0,
    [blnInvSerialTypes] bit NULL DEFAULT 0,
    [blnAPCats] bit NULL DEFAULT 0,
    [blnARPrintPreview] bit NULL DEFAULT 0,
    [blnARCNChangesAllowed] bit NULL DEFAULT 0,
    [blnARPriceChangeAllowed] bit NULL DEFAULT 0,
    [blnAPDNChangesAllowed] bit NULL DEFAULT 0,
    [blnARInvoiceAdjAllowed] bit NULL DEFAULT 0,
    [blnARAllowCreditNotesAndRequestItems] bit NULL DEFAULT 0,
    [blnAPPaymentApprovals] bit NULL DEFAULT 0,
    [blnInvForecasting] bit NULL DEFAULT 0,
    [blnInvBarcode] bit NULL DEFAULT 0,
    [blnInvItemCostUpdater] bit NULL DEFAULT 0,
    [blnInvItemRenaming] bit NULL DEFAULT 0,
    [blnAPECOMSettings] bit NULL DEFAULT 0,
    [blnAPShowStatsOnDocs] bit NULL DEFAULT 0,
    [blnARShowStatsOnDocs] bit NULL DEFAULT 0,
    [blnGLOpenItemAlloc] bit NULL DEFAULT 0,
    [blnGLLR] bit NULL DEFAULT 0,
    [blnGLLRFin] bit NULL DEFAULT 0,
    [blnGLLRFinBalSheetStd] bit NULL DEFAULT 0,
    [blnGLLRFinBalSheetComp] bit NULL DEFAULT 0,
    [blnGLLRFinIncomeStd] bit NULL DEFAULT 0,
    [blnGLLRFinIncomeComp] bit NULL DEFAULT 0,
    [blnGLLRFinIncomeMulti] bit NULL DEFAULT 0,
    [blnGLLRFinIncomeGP] bit NULL DEFAULT 0,
    [blnGLLRFinIncomeMini] bit NULL DEFAULT 0,
    [blnGLLRFinTrialBal] bit NULL DEFAULT 0,
    [blnGLLRFinPerMovement] bit NULL DEFAULT 0,
    [blnGLLRFinMultiCompany] bit NULL DEFAULT 0,
    [blnGLLRTran] bit NULL DEFAULT 0,
    [blnGLLRTranLedger] bit NULL DEFAULT 0,
    [blnGLLRTranEntryType] bit NULL DEFAULT 0,
    [blnGLLRTranTax] bit NULL DEFAULT 0,
    [blnGLLRTranDocTran] bit NULL DEFAULT 0,
    [blnGLLRBudgets] bit NULL DEFAULT 0,
    [blnGLLRBudgetsAmounts] bit NULL DEFAULT 0,
    [blnGLLRBudgetsCompIncome] bit NULL DEFAULT 0,
    [blnGLLRBudgetsCompIncomeF] bit NULL DEFAULT 0,
    [blnGLLRBudgetsCompBalSheet] bit NULL DEFAULT 0,
    [blnGLLRDept] bit NULL DEFAULT 0,
    [blnGLLRDeptBalSheetStd] bit NULL DEFAULT 0,
    [blnGLLRDeptIncomeStd] bit NULL DEFAULT 0,
    [blnGLLRDeptIncomeComp] bit NULL DEFAULT 0,
    [blnGLLRDeptTrialBal] bit NULL DEFAULT 0,
    [blnGLLRDeptLedger] bit NULL DEFAULT 0,
    [blnGLLRDeptBudgetAmounts] bit NULL DEFAULT 0,
    [blnGLLRDeptCompIncome] bit NULL DEFAULT 0,
    [blnGLLRLists] bit NULL DEFAULT 0,
    [blnGLLRListsAccounts] bit NULL DEFAULT 0,
    [blnGLLRListsAccountSets] bit NULL DEFAULT 0,
    [blnGLLRListsJournalCodes] bit NULL DEFAULT 0,
    [blnGLCR] bit NULL DEFAULT 0,
    [blnGLCRFin] bit NULL DEFAULT 0,
    [blnGLCRFinIncome] bit NULL DEFAULT 0,
    [blnGLCRFinIncomeMulti] bit NULL DEFAULT 0,
    [blnGLCRTran] bit NULL DEFAULT 0,
    [blnGLCRTranAlloc] bit NULL DEFAULT 0,
    [blnGLCRTranAllocMissing] bit NULL DEFAULT 0,
    [blnGLCRBudget] bit NULL DEFAULT 0,
    [blnGLCRBudgetCompBudget] bit NULL DEFAULT 0,
    [blnGLCRLists] bit NULL DEFAULT 0,
    [blnGLCRListsProfitCenters] bit NULL DEFAULT 0,
    [blnAPPR] bit NULL DEFAULT 0,
    [blnAPPRFin] bit NULL DEFAULT 0,
    [blnAPPRFinVendorAged] bit NULL DEFAULT 0,
    [blnAPPRTran] bit NULL DEFAULT 0,
    [blnAPPRTranVendorPurchases] bit NULL DEFAULT 0,
    [blnAPPRTranPendingPurchaseOrders] bit NULL DEFAULT 0,
    [blnAPPRTranPendingPurchaseReq] bit NULL DEFAULT 0,
    [blnAPPRTranVendorTran] bit NULL DEFAULT 0,
    [blnAPPRLists] bit NULL DEFAULT 0,
    [blnAPPRListsVendors] bit NULL DEFAULT 0,
    [blnAPPRListsContacts] bit NULL DEFAULT 0,
    [blnARRR] bit NULL DEFAULT 0,
    [blnARRRFin] bit NULL DEFAULT 0,
    [blnARRRFinCustAged] bit NULL DEFAULT 0,
    [blnARRRFinCallSheet] bit NULL DEFAULT 0,
    [blnARRRFinCustStatements] bit NULL DEFAULT 0,
    [blnARRRFinSalesStatements] bit NULL DEFAULT 0,
    [blnARRRFinInvoiceGP] bit NULL DEFAULT 0,
    [blnARRRFinCustProfiability] bit NULL DEFAULT 0,
    [blnARRRFinCustSalesTargets] bit NULL DEFAULT 0,
    [blnARRRFinCustSalesTrends] bit NULL DEFAULT 0,
    [blnARRRFinSPPerf] bit NULL DEFAULT 0,
    [blnARRRFinSPTargets] bit NULL DEFAULT 0,
    [blnARRRTran] bit NULL DEFAULT 0,
    [blnARRRTranCustSales] bit NULL DEFAULT 0,
    [blnARRRTranSPSales] bit NULL DEFAULT 0,
    [blnARRRTranSPMissing] bit NULL DEFAULT 0,
    [blnARRRTranInvoiceDocs] bit NULL DEFAULT 0,
    [blnARRRTranCashUp] bit NULL DEFAULT 0,
    [blnARRRTranPendingSalesOrders] bit NULL DEFAULT 0,
    [blnARRRTranClosedSalesOrders] bit NULL DEFAULT 0,
    [blnARRRTranCredits] bit NULL DEFAULT 0,
    [blnARRRTranCustTran] bit NULL DEFAULT 0,
    [blnARRRTranOpenQuotes] bit NULL DEFAULT 0,
    [blnARRRLists] bit NULL DEFAULT 0,
    [blnARRRListsPricelist] bit NULL DEFAULT 0,
    [blnARRRListsCustomers] bit NULL DEFAULT 0,
    [blnARRRListsSalesPersons] bit NULL DEFAULT 0,
    [blnARRRListsContactsList] bit NULL DEFAULT 0,
    [blnIR] bit NULL DEFAULT 0,
    [blnIRFin] bit NULL DEFAULT 0,
    [blnIRFinInvAged] bit NULL DEFAULT 0,
    [blnIRFinInvValuation] bit NULL DEFAULT 0,
    [blnIRFinLocSum] bit NULL DEFAULT 0,
    [blnIRFinInvLoc] bit NULL DEFAULT 0,
    [blnIRFinQuantity] bit NULL DEFAULT 0,
    [blnIRFinQuantityLoc] bit NULL DEFAULT 0,
    [blnIRFinInvSalesTargets] bit NULL DEFAULT 0,
    [blnIRTran] bit NULL DEFAULT 0,
    [blnIRTranInvSales] bit NULL DEFAULT 0,
    [blnIRTranInvTran] bit NULL DEFAULT 0,
    [blnIRTranInvLedger] bit NULL DEFAULT 0,
    [blnIRTranInvLedgerLoc] bit NULL DEFAULT 0,
    [blnIRTranNegInvCorrections] bit NULL DEFAULT 0,
    [blnIRTranPricelistChangeLog] bit NULL DEFAULT 0,
    [blnIRTranSegInvMovement] bit NULL DEFAULT 0,
    [blnIRTranSegInvSales] bit NULL DEFAULT 0,
    [blnIRTranSerializedItemTracking] bit NULL DEFAULT 0,
    [blnIRLists] bit NULL DEFAULT 0,
    [blnIRListsPricing] bit NULL DEFAULT 0,
    [blnIRListsInventory] bit NULL DEFAULT 0,
    [blnIRListsStockCountSheets] bit NULL DEFAULT 0,
    [blnIRListsAdjustments] bit NULL DEFAULT 0,
    [blnWR] bit NULL DEFAULT 0,
    [blnWROrders] bit NULL DEFAULT 0,
    [blnWROrdersPendingPurchaseOrders] bit NULL DEFAULT 0,
    [blnWROrdersPendingSalesOrders] bit NULL DEFAULT 0,
    [blnPOSR] bit NULL DEFAULT 0,
    [blnPOSRFin] bit NULL DEFAULT 0,
    [blnPOSRFinDrawerClosing] bit NULL DEFAULT 0,
    [blnPOSRFinCashierVariance] bit NULL DEFAULT 0,
    [blnPOSRLists] bit NULL DEFAULT 0,
    [blnPOSRListsCashDrawers] bit NULL DEFAULT 0,
    [blnBR] bit NULL DEFAULT 0,
    [blnBRProj] bit NULL DEFAULT 0,
    [blnBRProjTender] bit NULL DEFAULT 0,
    [blnBRProjAlloc] bit NULL DEFAULT 0,
    [blnBRProjMissingAllow] bit NULL DEFAULT 0,
    [blnBRProjSalesMatrix] bit NULL DEFAULT 0,
    [blnBRProjPurchMatrix] bit NULL DEFAULT 0,
    [blnBRProjCombinedMatrix] bit NULL DEFAULT 0,
    [blnBRProjActvsBudget] bit NULL DEFAULT 0,
    [blnBRAdmin] bit NULL DEFAULT 0,
    [blnBRAdminHistory] bit NULL DEFAULT 0,
    [blnSMSRLog] bit NULL DEFAULT 0,
    [blnGLJournalReports] bit NULL DEFAULT 0,
    [blnGLTransactionReports] bit NULL DEFAULT 0,
    [blnAPPaymentsReports] bit NULL DEFAULT 0,
    [blnAPTransactionsReports] bit NULL DEFAULT 0,
    [blnARReceiptsReports] bit NULL DEFAULT 0,
    [blnARTransactionsReports] bit NULL DEFAULT 0,
    [blnISalesReports] bit NULL DEFAULT 0,
    [blnITransactionsReports] bit NULL DEFAULT 0,
    [blnSMSR] bit NULL DEFAULT 0,
    [blnFHQCanApprove] bit NULL DEFAULT 0,
    [blnFHQCreatePurchaseOrder] bit NULL DEFAULT 0,
    [blnARViewMarginPercentage] bit NULL DEFAULT 0,
    [blnAPPendingPayApprovals] bit NULL DEFAULT 0,
    [blnGLLRTranCashBook] bit NULL DEFAULT 0,
    [blnAPPRTranVendAccrual] bit NULL DEFAULT 0,
    [blnIRListsItemWhereUsed] bit NULL DEFAULT 0,
    [blnIRTranBillOfMaterials] bit NULL DEFAULT 0,
    [blnAPBulkRFQ] bit NULL DEFAULT 0,
    [blnInvProdSchedule] bit NULL DEFAULT 0,
    [blnIRListsProductionSchedule] bit NULL DEFAULT 0,
    [blnAPPRTranBulkRFQ] bit NULL DEFAULT 0,
    [blnRecReceiptsReversal] bit NULL DEFAULT 0,
    [blnARRRTranSalesSummary] bit NULL DEFAULT 0,
    [blnDashMain] bit NULL DEFAULT 0,
    [blnDashAR] bit NULL DEFAULT 0,
    [blnARChangeCustOnSO] bit NULL DEFAULT 0,
    [blnARChangeCustOnSQ] bit NULL DEFAULT 0,
    [blnAPOrdersRemove] bit NULL DEFAULT 0,
    [blnAPReqRemove] bit NULL DEFAULT 0,
    [blnAROrdersRemove] bit NULL DEFAULT 0,
    [blnARQuotesRemove] bit NULL DEFAULT 0,
    [blnARCreditRequestsRemove] bit NULL DEFAULT 0,
    [blnAPBlockTax] bit NULL DEFAULT 0,
    [blnARBlockTax] bit NULL DEFAULT 0,
    [blnAPBulkRFQRemove] bit NULL DEFAULT 0,
    [blnARQuSysRemove] bit NULL DEFAULT 0,
    [blnWHStPickRemove] bit NULL DEFAULT 0,
    [blnWHRecRemove] bit NULL DEFAULT 0,
    [blnWHShpRemove] bit NULL DEFAULT 0,
    [blnWHContRemove] bit NULL DEFAULT 0,
    [blnARMatrixType] bit NULL DEFAULT 0,
    [blnARMatrixTypeEdit] bit NULL DEFAULT 0,
    [blnARMatrixTypeRemove] bit NULL DEFAULT 0,
    [blnIRTranInvEfficiency] bit NULL DEFAULT 0,
    [blnInvLotNumExpiryDates] bit NULL DEFAULT 0,
    [blnARRRTranMatrixTypeChangeLog] bit NULL DEFAULT 0,
    [blnInvBulkLabelPrinting] bit NULL DEFAULT 0,
    [bitInvVoucher] bit NULL DEFAULT 0,
    [blnInvShowItemCost] bit NULL DEFAULT 0,
    [bitInvWebstoreSync] bit NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL,
    [intARDept] int NULL,
    [intAPDept] int NULL,
    [bitARVoucerReprint] bit NULL DEFAULT 0,
    [blnARChangeDocInfo] bit NULL DEFAULT 0,
    [blnAPChangeDocInfo] bit NULL DEFAULT 0,
    [blnFADepreciateAsset] bit NULL DEFAULT 0,
    [blnFAAssets] bit NULL DEFAULT 0,
    [blnFAAssetTypes] bit NULL DEFAULT 0,
    [blnFADepreciationMethods] bit NULL DEFAULT 0,
    [blnFACostTypes] bit NULL DEFAULT 0,
    [blnFADisposalMethods] bit NULL DEFAULT 0,
    [blnFAR] bit NULL DEFAULT 0,
    [blnFARSummary] bit NULL DEFAULT 0,
    [blnFARAssetListing] bit NULL DEFAULT 0,
    [blnFARDisposals] bit NULL DEFAULT 0,
    [blnFARDepreciationListing] bit NULL DEFAULT 0,
    [blnFARAssetPurchases] bit NULL DEFAULT 0,
    [blnFARAssetEfficiency] bit NULL DEFAULT 0,
    [blnInvDimensions] bit NULL DEFAULT 0,
    [blnInvValueBasedPrice] bit NULL DEFAULT 0,
    [blnInvValueBasedPriceEdit] bit NULL DEFAULT 0,
    [blnInvValueBasedPriceRemove] bit NULL DEFAULT 0,
    [blnFARTran] bit NULL DEFAULT 0,
    [blnFARLists] bit NULL DEFAULT 0,
    [blnARSOAdjAllowed] bit NULL DEFAULT 0,
    [blnARSQAdjAllowed] bit NULL DEFAULT 0,
    [blnARFHQAdjAllowed] bit NULL DEFAULT 0,
    [blnARCNAdjAllowed] bit NULL DEFAULT 0,
    [blnARCRAdjAllowed] bit NULL DEFAULT 0,
    [blnARCreditNotes] bit NULL DEFAULT 0,
    [blnARChangeDept] bit NULL DEFAULT 0,
    [blnAPInvoiceAdjAllowed] bit NULL DEFAULT 0,
    [blnAPPOAdjAllowed] bit NULL DEFAULT 0,
    [blnAPPRAdjAllowed] bit NULL DEFAULT 0,
    [blnARChangeCenter] bit NULL DEFAULT 0,
    [bitPOSEnableEditDiscount] bit NULL DEFAULT 0,
    [blnPOSOrders] bit NULL DEFAULT 0,
    [blnPOSQuotes] bit NULL DEFAULT 0,
    [blnPOSConvertOrders] bit NULL DEFAULT 0,
    [blnPOSConvertQuotes] bit NULL DEFAULT 0,
    [blnPOSAuthPayByAccount] bit NULL DEFAULT 0,
    [blnPOSAuthoriseRefunds] bit NULL DEFAULT 0,
    [blnARCreditBlockSI] bit NULL DEFAULT 0,
    [blnARCreditBlockSO] bit NULL DEFAULT 0,
    [blnARDeliveryAdvice] bit NULL DEFAULT 0,
    [blnARDeliveryAdviceRemove] bit NULL DEFAULT 0,
    [blnInvCanChangeSellingPrice] bit NULL DEFAULT 0,
    [blnARSalesPersonChangeApproval] bit NULL DEFAULT 0,
    [blnIRFinInvCostAnalysis] bit NULL DEFAULT 0,
    [blnMFWorkOrders] bit NULL DEFAULT 0,
    [blnMFJobs] bit NULL DEFAULT 0,
    [blnMFJobAdjustApproval] bit NULL DEFAULT 0,
    [blnMFProductionSchedule] bit NULL DEFAULT 0,
    [blnMFPostWIP] bit NULL DEFAULT 0,
    [blnMFBillOfMaterial] bit NULL DEFAULT 0,
    [blnMFBOMAdjustApproval] bit NULL DEFAULT 0,
    [blnMFWorkCentres] bit NULL DEFAULT 0,
    [blnMFLabour] bit NULL DEFAULT 0,
    [blnMFMachinery] bit NULL DEFAULT 0,
    [blnMFTransferJobs] bit NULL DEFAULT 0,
    [blnMFR] bit NULL DEFAULT 0,
    [blnMFRTran] bit NULL DEFAULT 0,
    [blnMFRWorkInProgress] bit NULL DEFAULT 0,
    [blnMFRProdVariance] bit NULL DEFAULT 0,
    [blnMFRManVariance] bit NULL DEFAULT 0,
    [blnMFRLists] bit NULL DEFAULT 0,
    [blnMFRBillOfMaterial] bit NULL DEFAULT 0,
    [blnMFRResource] bit NULL DEFAULT 0,
    [blnMFRItemWhereUsed] bit NULL DEFAULT 0,
    [blnMFRSerialLotOutOfSeq] bit NULL DEFAULT 0,
    [blnMFRMRP] bit NULL DEFAULT 0,
    [blnInvWorkOrder] bit NULL DEFAULT 0,
    [blnInvIntReq] bit NULL DEFAULT 0,
    [blnInvIssReq] bit NULL DEFAULT 0,
    [blnARRRTranCustAccrual] bit NULL DEFAULT 0,
    [blnARRRFinOrderStatement] bit NULL DEFAULT 0,
    [blnIRListsInvIntReq] bit NULL DEFAULT 0,
    [blnMFCloseJobs] bit NULL DEFAULT 0,
    [blnFAAssetsDisposal] bit NULL DEFAULT 0,
    [blnFAAssetsLocations] bit NULL DEFAULT 0,
    [blnFARAssetRegister] bit NULL DEFAULT 0,
    [blnDashAP] bit NULL DEFAULT 0,
    [blnDashInventory] bit NULL DEFAULT 0,
    [blnDashWarehouse] bit NULL DEFAULT 0,
    [blnAPSetupPOApprovers] bit NULL DEFAULT 0,
    [blnApprovePurchaseOrders] bit NULL DEFAULT 0,
    [blnMFRWCTransfer] bit NULL DEFAULT 0,
    [blnInvCatMarginApproval] bit NULL DEFAULT 0,
    [blnMobSa] bit NULL DEFAULT 0,
    [blnMobSaOrdProcess] bit NULL DEFAULT 0,
    [blnMobSaGeoTrack] bit NULL DEFAULT 0,
    [blnMobPhDash] bit NULL DEFAULT 0,
    [blnMobPhDashBankBal] bit NULL DEFAULT 0,
    [blnMobPhDashSalesItemComp] bit NULL DEFAULT 0,
    [blnMobPhDashSalesCustCat] bit NULL DEFAULT 0,
    [blnMobPhDashOutCustCat] bit NULL DEFAULT 0,
    [blnMobPhDashCustVendBal] bit NULL DEFAULT 0,
    [blnMobPhDashInvQty] bit NULL DEFAULT 0,
    [blnMobPhDashSalesPerf] bit NULL DEFAULT 0,
    [blnMobPhPOApproval] bit NULL DEFAULT 0,
    [blnMobPhDashTimesheet] bit NULL DEFAULT 0,
    [blnBRProjClaimStatement] bit NULL DEFAULT 0,
    [blnARRRTranCancelSalesDocs] bit NULL DEFAULT 0,
    [blnAREditDeliveryMethod] bit NULL DEFAULT 0,
    [blnInvIsRepackaging] bit NULL DEFAULT 0,
    [blnIRRepackaging] bit NULL DEFAULT 0,
    [blnContractBilling] bit NULL DEFAULT 0,
    [blnContractBillingType] bit NULL DEFAULT 0,
    [blnProcessContractBilling] bit NULL DEFAULT 0,
    [blnARRRecurringInvoice] bit NULL DEFAULT 0,
    [blnARRContractExpiry] bit NULL DEFAULT 0,
    [blnARRContractReconciliation] bit NULL DEFAULT 0,
    [blnAPReOrders] bit NULL DEFAULT 0,
    [blnARShipmentsAuditTrail] bit NULL DEFAULT 0,
    [blnWHDelMethod] bit NULL DEFAULT 0,
    [blnDashBusiness] bit NULL DEFAULT 0,
    [blnIRTranLotNumMovement] bit NULL DEFAULT 0,
    [blnBankManager] bit NULL DEFAULT 0,
    [blnAPPRTranInvoiceDocs] bit NULL DEFAULT 0,
    [blnMFRJobStatus] bit NULL DEFAULT 0,
    [blnARSalesOrderEDI] bit NULL DEFAULT 0,
    [blnInvWorkCentres] bit NULL DEFAULT 0,
    [blnAPGRVAdjustmentApproval] bit NULL DEFAULT 0,
    [blnAPReturnSelection] bit NULL DEFAULT 0,
    [blnAPReturnAdjustmentApproval] bit NULL DEFAULT 0,
    [blnARDAAdjustmentApproval] bit NULL DEFAULT 0,
    [blnMFReverseJobs] bit NULL DEFAULT 0,
    [blnMFReverseJobEditQty] bit NULL DEFAULT 0,
    [blnIRFinInvBin] bit NULL DEFAULT 0,
    [blnAPPriceChangeAllowed] bit NULL DEFAULT 0,
    [blnGLMergeAccounts] bit NULL DEFAULT 0,
    [blnARConfirmDeliveryAllowed] bit NULL DEFAULT 0,
    [blnGLContracts] bit NULL DEFAULT 0,
    [blnGLLRContracts] bit NULL DEFAULT 0,
    [blnGLLRContractsMonthly] bit NULL DEFAULT 0,
    [blnGLLRContractsIncomeStatement] bit NULL DEFAULT 0,
    [blnAPBuyers] bit NULL DEFAULT 0,
    [blnBRProjResources] bit NULL DEFAULT 0,
    [blnBRProjFinInfo] bit NULL DEFAULT 0,
    [blnBRProjChecklist] bit NULL DEFAULT 0,
    [blnBRProjCashFlow] bit NULL DEFAULT 0,
    [blnBinTransfer] bit NULL DEFAULT 0,
    [blnAPVenReconTypes] bit NULL DEFAULT 0,
    [blnAPVenRecon] bit NULL DEFAULT 0,
    [blnAPVenReconWorksheet] bit NULL DEFAULT 0,
    [blnARPODManagement] bit NULL DEFAULT 0,
    [blnInvEmployee] bit NULL DEFAULT 0,
    [blnAPSetupIRApprovers] bit NULL DEFAULT 0,
    [blnApproveInventoryRequistion] bit NULL DEFAULT 0,
    [blnIBTBranchTransOrder] bit NULL DEFAULT 0,
    [blnIBTBranchTrans] bit NULL DEFAULT 0,
    [blnIBTBranchTransReceipt] bit NULL DEFAULT 0,
    [blnIBTGoodInTransitRpt] bit NULL DEFAULT 0,
    [blnARSoftBOMConfiguration] bit NULL DEFAULT 0,
    [dteCreated] datetime NULL,
    [blnIRFinInvPurchaseTargets] bit NULL DEFAULT 0,
    [blnAPPRBudOnPRApproval] bit NULL DEFAULT 0,
    [blnAPBudgetAnalysis] bit NULL DEFAULT 0,
    [blnMFBlockDesc] bit NULL DEFAULT 0,
    [blnAPETIMSPurchasesTrans] bit NULL DEFAULT 0,
    [blnOverBudgetReq] bit NULL DEFAULT 0,
    [blnNonBudgetReq] bit NULL DEFAULT 0,
    [blnMFBOMItemCostsOnReport] bit NULL DEFAULT 0,
    [blnWSWorkshop] AS CAST(NULL AS bit),
    [blnWSBrowser] AS CAST(NULL AS bit),
    [blnWSInvoice] AS CAST(NULL AS bit),
    [blnWSInvoiceAdjAllowed] AS CAST(NULL AS bit),
    [blnWSPrintPreview] AS CAST(NULL AS bit),
    [blnWSProcessJob] AS CAST(NULL AS bit),
    [blnWSProcessJobRemove] AS CAST(NULL AS bit),
    [blnWSProcessJobAdjAllowed] AS CAST(NULL AS bit),
    [blnWSQuote] AS CAST(NULL AS bit),
    [blnWSQuoteRemove] AS CAST(NULL AS bit),
    [blnWSQuoteAdjAllowed] AS CAST(NULL AS bit),
    [blnWSCreditNote] AS CAST(NULL AS bit),
    [blnWSCNChangesAllowed] AS CAST(NULL AS bit),
    [blnWSCNAdjAllowed] AS CAST(NULL AS bit),
    [blnWSCreditRequest] AS CAST(NULL AS bit),
    [blnWSCreditRequestsRemove] AS CAST(NULL AS bit),
    [blnWSCRAdjAllowed] AS CAST(NULL AS bit),
    [blnWSAllowCreditNotesAndRequestItems] AS CAST(NULL AS bit),
    [blnWSReceipts] AS CAST(NULL AS bit),
    [blnWSReceiptsReversal] AS CAST(NULL AS bit),
    [blnWSServiceableItem] AS CAST(NULL AS bit),
    [blnWSServiceableItemType] AS CAST(NULL AS bit),
    [blnWSJobTemplate] AS CAST(NULL AS bit),
    [blnWSSetupTechnician] AS CAST(NULL AS bit),
    [blnWSSchedule] AS CAST(NULL AS bit),
    [blnWSInventoryIssue] AS CAST(NULL AS bit),
    [blnworkshop0] AS CAST(NULL AS bit),
    [blnWSTran] AS CAST(NULL AS bit),
    [blnWSWorkInProgress] AS CAST(NULL AS bit),
    [blnWSJobProfitability] AS CAST(NULL AS bit),
    [blnWSResourceUsage] AS CAST(NULL AS bit),
    [blnWSJobCostVariance] AS CAST(NULL AS bit),
    [blnWSLists] AS CAST(NULL AS bit),
    [blnWSJobTemplateList] AS CAST(NULL AS bit),
    [blnWSServiceHistory] AS CAST(NULL AS bit),
    [blnPOSTerminalSetup] AS CAST(NULL AS bit),
    [blnPOSProfileMenu] AS CAST(NULL AS bit),
    [blnPOSTerminalSetupList] AS CAST(NULL AS bit),
    [blnARLayby] AS CAST(NULL AS bit),
    [blnARChangeCustOnLB] AS CAST(NULL AS bit),
    [blnARLaybyRemove] AS CAST(NULL AS bit),
    [blnARLBAdjAllowed] AS CAST(NULL AS bit),
    [blnARCreditBlockLB] AS CAST(NULL AS bit),
    [blnPOSFormsSetup] AS CAST(NULL AS bit),
    [blnPOSSync] AS CAST(NULL AS bit),
    [blnPOSReinstallStoredProcedures] AS CAST(NULL AS bit),
    [blnESDSetupRegistration] AS CAST(NULL AS bit),
    [blnWRShipment] AS CAST(NULL AS bit),
    [bitIsEditComponentCost] AS CAST(NULL AS bit),
    [blnPOSDrawerGroups] AS CAST(NULL AS bit),
    CONSTRAINT [PK_tblUsers] PRIMARY KEY ([strUserName])
)
GO

CREATE TABLE [dbo].[tblUsersDocs] (
    [strUserName] nvarchar(100) NOT NULL,
    [strInvNumber] nvarchar(100) NULL,
    [strSONumber] nvarchar(100) NULL,
    [strQuoteNumber] nvarchar(100) NULL,
    [strPINumber] nvarchar(100) NULL,
    [strPONumber] nvarchar(100) NULL,
    [strRCNumber] nvarchar(100) NULL,
    [strDPNumber] nvarchar(100) NULL,
    [strJENumber] nvarchar(100) NULL,
    [strCNNumber] nvarchar(100) NULL,
    [strDNNumber] nvarchar(100) NULL,
    [strRQNumber] nvarchar(100) NULL,
    [strQuSysNumber] nvarchar(100) NULL,
    [strGRVNumber] nvarchar(100) NULL,
    [strTKNumber] nvarchar(100) NULL,
    [strSHNumber] nvarchar(100) NULL,
    [strMSNumber] nvarchar(100) NULL,
    [strCRNumber] nvarchar(100) NULL,
    [strRFQNumber] nvarchar(100) NULL,
    [strPSNumber] nvarchar(100) NULL,
    [strDANumber] nvarchar(100) NULL,
    [strWONumber] nvarchar(100) NULL,
    [strJBNumber] nvarchar(100) NULL,
    [strWPNumber] nvarchar(100) NULL,
    [strIWONumber] nvarchar(100) NULL,
    [strPYNumber] nvarchar(100) NULL,
    [strCBNumber] nvarchar(100) NULL,
    [strPRONumber] nvarchar(100) NULL,
    [strBMNumber] nvarchar(100) NULL,
    [dteUpdated] datetime NULL,
    CONSTRAINT [PK_tblUsersDocs] PRIMARY KEY ([strUserName])
)
GO

CREATE TABLE [dbo].[tblUserDates] (
    [strUserName] nvarchar(100) NOT NULL,
    [bitGLAllowTransInFuture] bit NULL DEFAULT 0,
    [bitGLAllowSessionInFuture] bit NULL DEFAULT 0,
    [dteGLEarliestDate] datetime NULL,
    [bitAPAllowTransInFuture] bit NULL DEFAULT 0,
    [bitAPAllowSessionInFuture] bit NULL DEFAULT 0,
    [dteAPEarliestDate] datetime NULL,
    [bitARAllowTransInFuture] bit NULL DEFAULT 0,
    [bitARAllowSessionInFuture] bit NULL DEFAULT 0,
    [dteAREarliestDate] datetime NULL,
    [bitInvAllowTransInFuture] bit NULL DEFAULT 0,
    [bitInvAllowSessionInFuture] bit NULL DEFAULT 0,
    [dteInvEarliestDate] datetime NULL,
    [bitWHAllowTransInFuture] bit NULL DEFAULT 0,
    [bitWHAllowSessionInFuture] bit NULL DEFAULT 0,
    [dteWHEarliestDate] datetime NULL,
    [bitManAllowTransInFuture] bit NULL DEFAULT 0,
    [bitManAllowSessionInFuture] bit NULL DEFAULT 0,
    [dteManEarliestDate] datetime NULL,
    [bitPOSAllowTransInFuture] bit NULL DEFAULT 0,
    [bitPOSAllowSessionInFuture] bit NULL DEFAULT 0,
    [dtePOSEarliestDate] datetime NULL,
    [bitFAAllowTransInFuture] bit NULL DEFAULT 0,
    [bitFAAllowSessionInFuture] bit NULL DEFAULT 0,
    [dteFAEarliestDate] datetime NULL,
    CONSTRAINT [PK_tblUserDates] PRIMARY KEY ([strUserName])
)
GO

CREATE TABLE [dbo].[tblUsersSets] (
    [strUserName] nvarchar(100) NOT NULL,
    [strKey] nvarchar(100) NOT NULL,
    [strSetting] nvarchar(max) NULL,
    [intSetting] int NULL,
    CONSTRAINT [PK_tblUsersSets] PRIMARY KEY ([strUserName], [strKey])
)
GO

CREATE TABLE [dbo].[tblUserSession] (
    [strUserName] nvarchar(100) NULL,
    [uidSessionID] uniqueidentifier NULL,
    [bitOfflineKey] bit NULL DEFAULT 0,
    [strInstallKey] nvarchar(100) NULL,
    [dteLogin] datetime NULL
)
GO

CREATE TABLE [dbo].[tblDBHist] (
    [dteLocal] datetime NULL,
    [dteServer] datetime NULL,
    [dteSession] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strMachineName] nvarchar(255) NULL,
    [strProdID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblHistoryOn] (
    [blnHistoryOn] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCoOptsN] (
    [strStateProv] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strBusinessNo] nvarchar(100) NULL,
    [strCheque] nvarchar(100) NULL,
    [strCustomers] nvarchar(100) NULL,
    [strVendors] nvarchar(100) NULL,
    [strRecord] nvarchar(100) NULL,
    [strOpen] nvarchar(100) NULL,
    [strVendInv] nvarchar(100) NULL,
    [strVoucher] nvarchar(100) NULL,
    [strDepreciationMethod1] nvarchar(100) NULL,
    [strDepreciationMethod2] nvarchar(100) NULL,
    [strDepreciationMethod3] nvarchar(100) NULL,
    [strDepreciationMethod4] nvarchar(100) NULL,
    [strDepreciationMethod5] nvarchar(100) NULL,
    [bitStateProvMandatory] bit NULL DEFAULT 0,
    [bitPostalMandatory] bit NULL DEFAULT 0,
    [bitBusinessNoMandatory] bit NULL DEFAULT 0,
    [strContact] nvarchar(100) NULL,
    [strContact2] nvarchar(100) NULL,
    [strBuyoutCostEdit] nvarchar(100) NULL,
    [strUnitCost] nvarchar(100) NULL,
    [strAssetLocationLabel1] nvarchar(100) NULL,
    [strAssetLocationLabel2] nvarchar(100) NULL,
    [strAssetLocationLabel3] nvarchar(100) NULL,
    [strRptProfitLossAfterTaxLabel] nvarchar(100) NULL,
    [strRptProfitLossBeforeTaxLabel] nvarchar(100) NULL,
    [strRptGrossProfitLabel] nvarchar(100) NULL,
    [strRptOperatingProfitLabel] nvarchar(100) NULL,
    [strCityProv] nvarchar(100) NULL,
    [bitCityProvMandatory] bit NULL DEFAULT 0,
    [strBuyer] nvarchar(100) NULL,
    [dteUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblCoOpts] (
    [bitActivateProcessingDocument] bit NULL DEFAULT 0,
    [bitAddSignature] bit NULL DEFAULT 0,
    [bitAirAllowDocumentCrediting] bit NULL DEFAULT 0,
    [bitAllowBin] bit NULL DEFAULT 0,
    [bitAllowControlAccAP] bit NULL DEFAULT 0,
    [bitAllowControlAccAR] bit NULL DEFAULT 0,
    [bitAPDefDept] bit NULL DEFAULT 0,
    [bitAPPmtRequiresApprovals] bit NULL DEFAULT 0,
    [bitAPToMDaP] bit NULL DEFAULT 0,
    [bitARAllowProcessTotal] bit NULL DEFAULT 0,
    [bitARAutoPrintInv] bit NULL DEFAULT 0,
    [bitARClearDocs] bit NULL DEFAULT 0,
    [bitARCompoundedInt] bit NULL DEFAULT 0,
    [bitARDefDept] bit NULL DEFAULT 0,
    [bitARDefSP] bit NULL DEFAULT 0,
    [bitARDelAdvSO] bit NULL DEFAULT 0,
    [bitARDeliveryAdvice] bit NULL DEFAULT 0,
    [bitARIncludeOpenOrdersInCreditLimit] bit NULL DEFAULT 0,
    [bitARReceiptsOnSalesOrder] bit NULL DEFAULT 0,
    [bitARSalesPersonLevel] bit NULL DEFAULT 0,
    [bitARShowPricesDAPrint] bit NULL DEFAULT 0,
    [bitARShowPricesDAProcess] bit NULL DEFAULT 0,
    [bitARSplitPmtOnCOD] bit NULL DEFAULT 0,
    [bitAutoApplyCreditNotes] bit NULL DEFAULT 0,
    [bitAutoInvokeDA] bit NULL DEFAULT 0,
    [bitAutoSMSInv] bit NULL DEFAULT 0,
    [bitAutoSMSSO] bit NULL DEFAULT 0,
    [bitBlockOnOverdueORDConvert] bit NULL DEFAULT 0,
    [bitBlockOrigInvReprint] bit NULL DEFAULT 0,
    [bitBlockOrigReceiptReprint] bit NULL DEFAULT 0,
    [bitBranchTransferDefaultMethod] bit NULL DEFAULT 0,
    [bitCenterBM] bit NULL DEFAULT 0,
    [bitCentersStockCount] bit NULL DEFAULT 0,
    [bitCreditRequestActive] bit NULL DEFAULT 0,
    [bitCurrencyHasDecimal] bit NULL DEFAULT 0,
    [bitCustStockCodes] bit NULL DEFAULT 0,
    [bitDisableAirtime] bit NULL DEFAULT 0,
    [bitDSAutoPrintInv] bit NULL DEFAULT 0,
    [bitDSValidateDailySales] bit NULL DEFAULT 0,
    [bitESDEanbled] bit NULL DEFAULT 0,
    [bitHighPriority] bit NULL DEFAULT 0,
    [bitInvAdjustWHTransferCost] bit NULL DEFAULT 0,
    [bitInvEmpLevel] bit NULL DEFAULT 0,
    [bitInvLotsOverUnder] bit NULL DEFAULT 0,
    [bitInvPay] bit NULL DEFAULT 0,
    [bitInvRec] bit NULL DEFAULT 0,
    [bitInvSessOnly] bit NULL DEFAULT 0,
    [bitIREmpMandatory] bit NULL DEFAULT 0,
    [bitIREnforceSecurity] bit NULL DEFAULT 0,
    [bitIRIssueToInvoice] bit NULL DEFAULT 0,
    [bitIRNonBudgetApproval] bit NULL DEFAULT 0,
    [bitIsCreditNoteApprovalsActivated] bit NULL DEFAULT 0,
    [bitIsCustAttchEmailPassword] bit NULL DEFAULT 0,
    [bitIsGeneralLedgerJournalApprovalsActivated] bit NULL DEFAULT 0,
    [bitIsVendAttchEmailPassword] bit NULL DEFAULT 0,
    [bitItemNumConvActive] bit NULL DEFAULT 0,
    [bitJELinked] bit NULL DEFAULT 0,
    [bitManOverUnder] bit NULL DEFAULT 0,
    [bitManPromtekRead] bit NULL DEFAULT 0,
    [bitManScaleRead] bit NULL DEFAULT 0,
    [bitManStandardCost] bit NULL DEFAULT 0,
    [bitNegInv] bit NULL DEFAULT 0,
    [bitNegInvMovingAvg] bit NULL DEFAULT 0,
    [bitNonIntegrated] bit NULL DEFAULT 0,
    [bitOAuthEnable] bit NULL DEFAULT 0,
    [bitOverCreditLimitConvert] bit NULL DEFAULT 0,
    [bitPCAllocPerc] bit NULL DEFAULT 0,
    [bitPCInvAdj] bit NULL DEFAULT 0,
    [bitPCInvIssReq] bit NULL DEFAULT 0,
    [bitPCJournal] bit NULL DEFAULT 0,
    [bitPCRecPayJnl] bit NULL DEFAULT 0,
    [bitPCSales] bit NULL DEFAULT 0,
    [bitPOSEnableUDF] bit NULL DEFAULT 0,
    [bitPOSEnableUpsell] bit NULL DEFAULT 0,
    [bitProjBM] bit NULL DEFAULT 0,
    [bitProjDelAdvice] bit NULL DEFAULT 0,
    [bitProjInvAdj] bit NULL DEFAULT 0,
    [bitProjInvIntReq] bit NULL DEFAULT 0,
    [bitProjInvIssReq] bit NULL DEFAULT 0,
    [bitProjInvRepack] bit NULL DEFAULT 0,
    [bitProjJournal] bit NULL DEFAULT 0,
    [bitProjMan] bit NULL DEFAULT 0,
    [bitProjRecPayJnl] bit NULL DEFAULT 0,
    [bitProjSales] bit NULL DEFAULT 0,
    [bitPurchCostVar] bit NULL DEFAULT 0,
    [bitQSUseMarkup] bit NULL DEFAULT 0,
    [bitReadReceipt] bit NULL DEFAULT 0,
    [bitSendDirect] bit NULL DEFAULT 0,
    [bitSendOutlook] bit NULL DEFAULT 0,
    [bitSessionFuture] bit NULL DEFAULT 0,
    [bitSMSAuto] bit NULL DEFAULT 0,
    [bitSMTPAuth] bit NULL DEFAULT 0,
    [bitSMTPRequireSSL] bit NULL DEFAULT 0,
    [bitSortInvDesc] bit NULL DEFAULT 0,
    [bitStockTakeMethod] bit NULL DEFAULT 0,
    [bitTrackBudgetsonPurchaseRequisitions] bit NULL DEFAULT 0,
    [bitTransFuture] bit NULL DEFAULT 0,
    [bitUDFinCat] bit NULL DEFAULT 0,
    [bitUseCredit] bit NULL DEFAULT 0,
    [bitWarnPurchOver] bit NULL DEFAULT 0,
    [bitWHAutoAssignPT] bit NULL DEFAULT 0,
    [bitWHAutoIssuePT] bit NULL DEFAULT 0,
    [bitWHAutoPrintPT] bit NULL DEFAULT 0,
    [bitWHRecSerialLotNum] bit NULL DEFAULT 0,
    [bitWithholdingTaxAP] bit NULL DEFAULT 0,
    [bitWithholdingTaxAR] bit NULL DEFAULT 0,
    [blnARRequestVAT] bit NULL DEFAULT 0,
    [blnIRApprovalsDocLimitEnable] bit NULL DEFAULT 0,
    [blnIRApprovalsEmpLimitEnable] bit NULL DEFAULT 0,
    [blnIRApprovalsEnable] bit NULL DEFAULT 0,
    [blnPOApprovalsDocLimitEnable] bit NULL DEFAULT 0,
    [blnPOApprovalsEnable] bit NULL DEFAULT 0,
    [blnPOApprovalsVenLimitEnable] bit NULL DEFAULT 0,
    [blnPROApprovalsPO] bit NULL DEFAULT 0,
    [blnPROApprovalsPR] bit NULL DEFAULT 0,
    [blnUsePOApprovals] bit NULL DEFAULT 0,
    [decARMinValueForVAT] decimal(19,4) NULL DEFAULT 0,
    [decCreditAmt] decimal(19,4) NULL DEFAULT 0,
    [decCreditBlockSILimit] decimal(19,4) NULL DEFAULT 0,
    [decCreditBlockSOLimit] decimal(19,4) NULL DEFAULT 0,
    [decDimensionFactor] decimal(19,4) NULL DEFAULT 0,
    [decIRDefaultDocLimit] decimal(19,4) NULL DEFAULT 0,
    [decIRDefaultEmpLimit] decimal(19,4) NULL DEFAULT 0,
    [decPODefaultDocLimit] decimal(19,4) NULL DEFAULT 0,
    [decPODefaultVenLimit] decimal(19,4) NULL DEFAULT 0,
    [decQSPct] decimal(19,4) NULL DEFAULT 0,
    [decRecIntRate] decimal(19,4) NULL DEFAULT 0,
    [decWarnPurchOverPerc] decimal(19,4) NULL DEFAULT 0,
    [intAccrualProcess] int NULL,
    [intAirProvider] int NULL,
    [intAPAuthReq] int NULL,
    [intAPCreateReturn] int NULL,
    [intAppPassword] int NULL,
    [intAPRefReq] int NULL,
    [intARAuthReq] int NULL,
    [intARConfirmDelDtOnSaleDoc] int NULL,
    [intARCreateReturn] int NULL,
    [intBlockOnOverdueINV] int NULL,
    [intBlockOnOverdueORD] int NULL,
    [intCapexBudgetForDept] int NULL,
    [intCashStatus] int NULL,
    [intCNReasonReq] int NULL,
    [intDefUpdateBank] int NULL,
    [intDepreciationCalculationMethod] int NULL,
    [intGLMode] nvarchar(50) NULL,
    [intGLRPJDepartmentReq] nvarchar(50) NULL,
    [intGPCalcInvLevel] int NULL,
    [intGPCalcLPP] int NULL,
    [intManAuthReq] int NULL,
    [intOverCreditLimit] int NULL,
    [intPayCodeConSeg1CharCount] int NULL,
    [intPayCodeConSeg2CharCount] int NULL,
    [intPayCodeConvention] int NULL,
    [intPayPeriod1] int NULL,
    [intPayPeriod2] int NULL,
    [intPayPeriod3] int NULL,
    [intPDepartmentReq] int NULL,
    [intPOSAuthReq] int NULL,
    [intProcessDocs] int NULL,
    [intRDepartmentReq] int NULL,
    [intRecCodeConSeg1CharCount] int NULL,
    [intRecCodeConSeg2CharCount] int NULL,
    [intRecCodeConvention] int NULL,
    [intRecPeriod1] int NULL,
    [intRecPeriod2] int NULL,
    [intRecPeriod3] int NULL,
    [intRefChk] int NULL,
    [intRefReq] int NULL,
    [intReportTimeout] int NULL,
    [intReportTimeoutVPN] int NULL,
    [intReqPay] int NULL,
    [intReqRec] int NULL,
    [intSalesAccrualProcess] int NULL,
    [intSalesPersonReq] int NULL,
    [intSMTPPort] int NULL,
    [intSOUnavailable] int NULL,
    [intSpellMode] int NULL,
    [intUserTrackingActivate] int NULL,
    [intWHOverPicking] int NULL,
    [strAirKey] nvarchar(100) NULL,
    [strAirPassword] nvarchar(100) NULL,
    [strAirURL] nvarchar(100) NULL,
    [strAirUsername] nvarchar(100) NULL,
    [strAppPassword] nvarchar(100) NULL,
    [strAutoINV] nvarchar(100) NULL,
    [strAutoQU] nvarchar(100) NULL,
    [strAutoRQ] nvarchar(100) NULL,
    [strAutoSMSInv] nvarchar(100) NULL,
    [strAutoSMSQu] nvarchar(100) NULL,
    [strAutoSMSSO] nvarchar(100) NULL,
    [strAutoSO] nvarchar(100) NULL,
    [strClientID] nvarchar(100) NULL,
    [strClientSecret] nvarchar(100) NULL,
    [strCompCode] nvarchar(100) NULL,
    [strDimUnitOfMeasure] nvarchar(100) NULL,
    [strEmailFrom] nvarchar(255) NULL,
    [strESDCountry] nvarchar(100) NULL,
    [strManPromtekBinLoc] nvarchar(100) NULL,
    [strManPromtekLoc] nvarchar(100) NULL,
    [strManScaleFolder] nvarchar(100) NULL,
    [strPalladiumFTPPassword] nvarchar(100) NULL,
    [strPalladiumFTPPath] nvarchar(255) NULL,
    [strPalladiumFTPUserId] nvarchar(100) NULL,
    [strPayCodeConSeg1CharType] nvarchar(100) NULL,
    [strPayCodeConSeg2CharType] nvarchar(100) NULL,
    [strRecCodeConSeg1CharType] nvarchar(100) NULL,
    [strRecCodeConSeg2CharType] nvarchar(100) NULL,
    [strSMTP] nvarchar(100) NULL,
    [strSMTPPwd] nvarchar(100) NULL,
    [strSMTPUser] nvarchar(100) NULL,
    [bitAPAllowProcessTotal] bit NULL DEFAULT 0,
    [bitAPAutoPrintInv] bit NULL DEFAULT 0,
    [bitAPClearDocs] bit NULL DEFAULT 0,
    [bitAutoInvokeGRV] bit NULL DEFAULT 0,
    [butAutoSMSQu] bit NULL DEFAULT 0,
    [bitBlockDesc] bit NULL DEFAULT 0,
    [bitBlockDescP] bit NULL DEFAULT 0,
    [bitBlockUnit] bit NULL DEFAULT 0,
    [bitBlockUnitP] bit NULL DEFAULT 0,
    [bitCentersPOS] bit NULL DEFAULT 0,
    [bitFHQRequireApproval] bit NULL DEFAULT 0,
    [bitGRVBlindReceive] bit NULL DEFAULT 0,
    [bitInvExtDescOnCR] bit NULL DEFAULT 0,
    [bitInvExtDescOnPI] bit NULL DEFAULT 0,
    [bitInvExtDescOnPO] bit NULL DEFAULT 0,
    [bitInvExtDescOnPQ] bit NULL DEFAULT 0,
    [bitInvExtDescOnSFHQ] bit NULL DEFAULT 0,
    [bitInvExtDescOnSI] bit NULL DEFAULT 0,
    [bitInvExtDescOnSO] bit NULL DEFAULT 0,
    [bitInvExtDescOnSQ] bit NULL DEFAULT 0,
    [bitInvImgOnCR] bit NULL DEFAULT 0,
    [bitInvImgOnPI] bit NULL DEFAULT 0,
    [bitInvImgOnPO] bit NULL DEFAULT 0,
    [bitInvImgOnPQ] bit NULL DEFAULT 0,
    [bitInvImgOnSFHQ] bit NULL DEFAULT 0,
    [bitInvImgOnSI] bit NULL DEFAULT 0,
    [bitInvImgOnSO] bit NULL DEFAULT 0,
    [bitInvImgOnSQ] bit NULL DEFAULT 0,
    [bitNonIntegratedChanged] bit NULL DEFAULT 0,
    [bitPCPurch] bit NULL DEFAULT 0,
    [bitPOSEnableCenters] bit NULL DEFAULT 0,
    [bitProjAllowPostInactive] bit NULL DEFAULT 0,
    [bitProjFHQuotes] bit NULL DEFAULT 0,
    [bitProjGRV] bit NULL DEFAULT 0,
    [bitProjPurch] bit NULL DEFAULT 0,
    [bitVendStockCodes] bit NULL DEFAULT 0,
    [bitWHAutoPrintInv] bit NULL DEFAULT 0,
    [intAPOverReceiving] int NULL,
    [intAPPartDeliveries] int NULL,
    [intAPRefChk] int NULL,
    [intDecimalQuantity] int NULL,
    [intProcessDocsP] int NULL,
    [strAirAccNo] nvarchar(100) NULL,
    [strAutoPI] nvarchar(100) NULL,
    [strAutoPO] nvarchar(100) NULL,
    [strFHQPricelist] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPOSOpts] (
    [bitDisablePOS] bit NULL DEFAULT 0,
    [bitAllowDisc] bit NULL DEFAULT 0,
    [bitAllowAcctSales] bit NULL DEFAULT 0,
    [bitAllowReturns] bit NULL DEFAULT 0,
    [bitAllowVoids] bit NULL DEFAULT 0,
    [intPOSPrcOpts] int NULL,
    [bitCashMode] bit NULL DEFAULT 0,
    [strCustName] nvarchar(255) NULL,
    [bitWarn] bit NULL DEFAULT 0,
    [decWarnVal] decimal(19,4) NULL DEFAULT 0,
    [bitReq] bit NULL DEFAULT 0,
    [decReqVal] decimal(19,4) NULL DEFAULT 0,
    [bitAllowCheque] bit NULL DEFAULT 0,
    [bitAllowCC] bit NULL DEFAULT 0,
    [bitAllowGC] bit NULL DEFAULT 0,
    [bitAutoPrint] bit NULL DEFAULT 0,
    [bitEmbeddedEnabled] bit NULL DEFAULT 0,
    [strEmbFlag] nvarchar(100) NULL,
    [intEmbBarSt] int NULL,
    [intEmbBarEnd] int NULL,
    [intEmbType] int NULL,
    [intEmbQtySt] int NULL,
    [intEmbQtyEnd] int NULL,
    [intEmbQtyDec] int NULL,
    [intEmbPriceSt] int NULL,
    [intEmbPriceEnd] int NULL,
    [intEmbPriceDec] int NULL,
    [bitDCRounding] bit NULL DEFAULT 0,
    [decDCRounding] decimal(19,4) NULL DEFAULT 0,
    [intRefReq] int NULL,
    [intProcessingMode] int NULL,
    [intCNReasonReq] int NULL,
    [bitReturnsRequireInvoice] bit NULL DEFAULT 0,
    [bitTouchscreenPOS] bit NULL DEFAULT 0,
    [bitPOSAIBC] bit NULL DEFAULT 0,
    [strPosPricelist] nvarchar(100) NULL,
    [bitUsePosPricelist] bit NULL DEFAULT 0,
    [bitActivateERPIntegration] bit NULL DEFAULT 0,
    [bitERPAR] bit NULL DEFAULT 0,
    [bitERPPOS] bit NULL DEFAULT 0,
    [strERPSystem] nvarchar(100) NULL,
    [strERPURL] nvarchar(100) NULL,
    [strERPUser] nvarchar(100) NULL,
    [strERPPassword] nvarchar(100) NULL,
    [dteLastUpdatedSynchTime] datetime NULL,
    [intNumberOfHoursFromLastSynch] int NULL
)
GO

CREATE TABLE [dbo].[tblCompany] (
    [strName] nvarchar(255) NULL,
    [strStreet1] nvarchar(100) NULL,
    [strStreet2] nvarchar(100) NULL,
    [strCity] nvarchar(100) NULL,
    [strProvince] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strCountry] nvarchar(100) NULL,
    [strCountryCode] nvarchar(100) NULL,
    [bitDisplayLogo] bit NULL DEFAULT 0,
    [dteEarliestTran] datetime NULL,
    [dteLYEnded] datetime NULL,
    [dteLYStarted] datetime NULL,
    [dtePeriodClose] datetime NULL,
    [dteYearEnds] datetime NULL,
    [dteYearStarts] datetime NULL,
    [imgLogo] varbinary(max) NULL,
    [strPhone1] nvarchar(100) NULL,
    [strPhone2] nvarchar(100) NULL,
    [strFax] nvarchar(100) NULL,
    [strEmail] nvarchar(255) NULL,
    [strCK] nvarchar(100) NULL,
    [strVAT] nvarchar(100) NULL,
    [strCoSerial] nvarchar(100) NULL,
    [strCloudUsername] nvarchar(100) NULL,
    [strCloudPassword] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblCountries] (
    [strCountryCode] nvarchar(10) NOT NULL,
    [strCountryName] nvarchar(255) NULL,
    [strDisplayName] nvarchar(255) NULL,
    [strTelCode] nvarchar(100) NULL,
    CONSTRAINT [PK_tblCountries] PRIMARY KEY ([strCountryCode])
)
GO

CREATE TABLE [dbo].[tblSMSControl] (
    [strCountryTelCode] nvarchar(100) NULL,
    [lngReceiveID] bigint NULL
)
GO

CREATE TABLE [dbo].[tblSMSMessages] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strCellNumber] nvarchar(100) NULL,
    [strMessage] nvarchar(max) NULL,
    [strSentBy] nvarchar(100) NULL,
    [dteEntered] datetime NULL,
    [dteSent] datetime NULL,
    [strServerID] nvarchar(100) NULL,
    [bitProcessed] bit NULL DEFAULT 0,
    [bitReply] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblSMSMessages] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblReminders] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strCustName] nvarchar(255) NULL,
    [strMessage] nvarchar(max) NULL,
    [dteNextSend] datetime NULL,
    [intFreq] int NULL,
    CONSTRAINT [PK_tblReminders] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblDepartments] (
    [intDept] int NOT NULL,
    [strDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblDepartments] PRIMARY KEY ([intDept])
)
GO

CREATE TABLE [dbo].[tblJournal] (
    [lngJourID] bigint IDENTITY(1,1) NOT NULL,
    [bitIstobeReversed] bit NULL DEFAULT 0,
    [dteJournalDate] datetime NULL,
    [dteReverseDate] datetime NULL,
    [intEntryType] int NULL,
    [intModule] int NULL,
    [strComment] nvarchar(max) NULL,
    [strSource] nvarchar(100) NULL,
    CONSTRAINT [PK_tblJournal] PRIMARY KEY ([lngJourID])
)
GO

CREATE TABLE [dbo].[tblJournalLY] (
    [lngJourID] bigint NOT NULL,
    [bitIstobeReversed] bit NULL DEFAULT 0,
    [dteJournalDate] datetime NULL,
    [dteReverseDate] datetime NULL,
    [intEntryType] int NULL,
    [intModule] int NULL,
    [strComment] nvarchar(max) NULL,
    [strSource] nvarchar(100) NULL,
    CONSTRAINT [PK_tblJournalLY] PRIMARY KEY ([lngJourID])
)
GO

CREATE TABLE [dbo].[tblJournalHist] (
    [lngJourID] bigint NOT NULL,
    [bitIstobeReversed] bit NULL DEFAULT 0,
    [dteJournalDate] datetime NULL,
    [dteReverseDate] datetime NULL,
    [intEntryType] int NULL,
    [intModule] int NULL,
    [strComment] nvarchar(max) NULL,
    [strSource] nvarchar(100) NULL,
    [uidYearID] uniqueidentifier NULL,
    CONSTRAINT [PK_tblJournalHist] PRIMARY KEY ([lngJourID])
)
GO

CREATE TABLE [dbo].[tblVendors] (
    [strVendName] nvarchar(255) NOT NULL,
    [strStreet1] nvarchar(100) NULL,
    [strStreet2] nvarchar(100) NULL,
    [strCity] nvarchar(100) NULL,
    [strProvince] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strPhone] nvarchar(100) NULL,
    [strCellPhone] nvarchar(100) NULL,
    [strFax] nvarchar(100) NULL,
    [strEmail] nvarchar(255) NULL,
    [strVAT] nvarchar(100) NULL,
    [strCK] nvarchar(100) NULL,
    [decBalDue] decimal(19,4) NULL DEFAULT 0,
    [decYTDPurch] decimal(19,4) NULL DEFAULT 0,
    [decOpenOrders] decimal(19,4) NULL DEFAULT 0,
    [intDelMethod] int NULL,
    [bitInventoryVendor] bit NULL DEFAULT 0,
    [bitExpenseVendor] bit NULL DEFAULT 0,
    [intExpAcct] nvarchar(50) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [dteLastUpdated] datetime NULL,
    [strContact] nvarchar(100) NULL,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strTaxCode] nvarchar(100) NULL,
    [dteSince] datetime NULL,
    [strNotes] nvarchar(max) NULL,
    [uID] uniqueidentifier NULL,
    [strVendDesc] nvarchar(255) NULL,
    [strCountry] nvarchar(100) NULL,
    [strTerm] nvarchar(100) NULL,
    [intDept] int NULL,
    [strCurrency] nvarchar(10) NULL,
    [decBalDueF] decimal(19,4) NULL DEFAULT 0,
    [decYTDPurchF] decimal(19,4) NULL DEFAULT 0,
    [decOpenOrdersF] decimal(19,4) NULL DEFAULT 0,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [strVendCategory] nvarchar(100) NULL,
    [strCountryCode] nvarchar(100) NULL,
    [strTenderType] nvarchar(100) NULL,
    [decTradeDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [bitWithholdTax] bit NULL DEFAULT 0,
    [strWithholdTaxCode] nvarchar(100) NULL,
    [bitInvWorkflowNew] bit NULL DEFAULT 0,
    [bitInvWorkflowGRV] bit NULL DEFAULT 0,
    [bitInvWorkflowPO] bit NULL DEFAULT 0,
    [strWebsite] nvarchar(100) NULL,
    [strBuyerName] nvarchar(255) NULL,
    [intGLNumberAP] nvarchar(50) NULL,
    [intGLNumberPrePay] nvarchar(50) NULL,
    [strDocPassword] nvarchar(100) NULL,
    CONSTRAINT [PK_tblVendors] PRIMARY KEY ([strVendName])
)
GO

CREATE TABLE [dbo].[tblCustomers] (
    [strCustName] nvarchar(255) NOT NULL,
    [strStreet1] nvarchar(100) NULL,
    [strStreet2] nvarchar(100) NULL,
    [strCity] nvarchar(100) NULL,
    [strProvince] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strPhone] nvarchar(100) NULL,
    [strCellPhone] nvarchar(100) NULL,
    [strFax] nvarchar(100) NULL,
    [strEmail] nvarchar(255) NULL,
    [strVAT] nvarchar(100) NULL,
    [strCK] nvarchar(100) NULL,
    [decBalDue] decimal(19,4) NULL DEFAULT 0,
    [decYTDPurch] decimal(19,4) NULL DEFAULT 0,
    [decOpenOrders] decimal(19,4) NULL DEFAULT 0,
    [intDelMethod] int NULL,
    [strContact] nvarchar(100) NULL,
    [strTaxCode] nvarchar(100) NULL,
    [dteSince] datetime NULL,
    [strNotes] nvarchar(max) NULL,
    [uID] uniqueidentifier NULL,
    [strCustDesc] nvarchar(255) NULL,
    [strCountry] nvarchar(100) NULL,
    [strTerm] nvarchar(100) NULL,
    [intDept] int NULL,
    [strCurrency] nvarchar(10) NULL,
    [decBalDueF] decimal(19,4) NULL DEFAULT 0,
    [decYTDPurchF] decimal(19,4) NULL DEFAULT 0,
    [decOpenOrdersF] decimal(19,4) NULL DEFAULT 0,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [strCustCategory] nvarchar(100) NULL,
    [strCountryCode] nvarchar(100) NULL,
    [strTenderType] nvarchar(100) NULL,
    [decTradeDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [bitWithholdTax] bit NULL DEFAULT 0,
    [strWithholdTaxCode] nvarchar(100) NULL,
    [bitCreditCtrl] bit NULL DEFAULT 0,
    [bitCreditHold] bit NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0,
    [bitInvWorkflowDA] bit NULL DEFAULT 0,
    [bitInvWorkflowNew] bit NULL DEFAULT 0,
    [bitInvWorkflowSO] bit NULL DEFAULT 0,
    [bitMatrixType] bit NULL DEFAULT 0,
    [blnIsSynctwebstore] bit NULL DEFAULT 0,
    [decCreditLimit] decimal(19,4) NULL DEFAULT 0,
    [decCreditLimitOverride] decimal(19,4) NULL DEFAULT 0,
    [decIntRate] decimal(19,4) NULL DEFAULT 0,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [dteCreditLimitExpiryDate] datetime NULL,
    [dteUpdated] datetime NULL,
    [imgPicture] varbinary(max) NULL,
    [intGLNumberAR] nvarchar(50) NULL,
    [intGLNumberDeposit] nvarchar(50) NULL,
    [intNAPrintMethod] int NULL,
    [intPartialBackorders] int NULL,
    [strContact2] nvarchar(100) NULL,
    [strDelMethodCode] nvarchar(100) NULL,
    [strDocPassword] nvarchar(100) NULL,
    [strEmailInv] nvarchar(255) NULL,
    [strEmailOso] nvarchar(255) NULL,
    [strEmailStat] nvarchar(255) NULL,
    [strFacebook] nvarchar(100) NULL,
    [strField13] nvarchar(100) NULL,
    [strField14] nvarchar(100) NULL,
    [strField15] nvarchar(100) NULL,
    [strField16] nvarchar(100) NULL,
    [strField17] nvarchar(100) NULL,
    [strField18] nvarchar(100) NULL,
    [strINVFormDocName] nvarchar(255) NULL,
    [strKenyaCustPin] nvarchar(100) NULL,
    [strLinkedIn] nvarchar(100) NULL,
    [strMatrixType] nvarchar(100) NULL,
    [strORDFormDocName] nvarchar(255) NULL,
    [strParentCust] nvarchar(100) NULL,
    [strPricelist] nvarchar(100) NULL,
    [strRSTTerminalSync] nvarchar(100) NULL,
    [strSuburb] nvarchar(100) NULL,
    [strValueBased] nvarchar(100) NULL,
    [strWebsite] nvarchar(100) NULL,
    [strWebstoreEmail] nvarchar(255) NULL,
    CONSTRAINT [PK_tblCustomers] PRIMARY KEY ([strCustName]),
    [bitExclCommission] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblAccountsSec] (
    [intGLNumber] nvarchar(50) NOT NULL,
    [strUserName] nvarchar(100) NOT NULL,
    CONSTRAINT [PK_tblAccountsSec] PRIMARY KEY ([intGLNumber], [strUserName])
)
GO

CREATE TABLE [dbo].[tblCurrency] (
    [strCurrency] nvarchar(10) NOT NULL,
    [strCurrName] nvarchar(255) NULL,
    [strCurrSymbol] nvarchar(10) NULL,
    [bitTrailingSymb] bit NULL DEFAULT 0,
    [strThousSymb] nvarchar(5) NULL,
    [strDecSymb] nvarchar(5) NULL,
    [intDecimals] tinyint NULL,
    [strCentsName] nvarchar(100) NULL,
    [bitHome] bit NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblCurrency] PRIMARY KEY ([strCurrency])
)
GO

CREATE TABLE [dbo].[tblAccounts] (
    [intGLNumber] nvarchar(50) NOT NULL,
    [strDesc] nvarchar(255) NULL,
    [intAccType] int NULL,
    [intGroupCode] int NULL,
    [intAccClass] int NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [decOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [decBalance] decimal(19,4) NULL DEFAULT 0,
    [decLYOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [decLYEndBalance] decimal(19,4) NULL DEFAULT 0,
    [bitBank] bit NULL DEFAULT 0,
    [bitRecon] bit NULL DEFAULT 0,
    [bitInventory] bit NULL DEFAULT 0,
    [bitBudget] bit NULL DEFAULT 0,
    [bitUsed] bit NULL DEFAULT 0,
    [bitUsedLY] bit NULL DEFAULT 0,
    [bitLinkREarnings] bit NULL DEFAULT 0,
    [bitLinkCEarnings] bit NULL DEFAULT 0,
    [bitLinkAP] bit NULL DEFAULT 0,
    [bitLinkPurDisc] bit NULL DEFAULT 0,
    [bitLinkAR] bit NULL DEFAULT 0,
    [bitLinkSalesDisc] bit NULL DEFAULT 0,
    [bitLinkAssCosts] bit NULL DEFAULT 0,
    [bitLinkAdjWriteOff] bit NULL DEFAULT 0,
    [bitIsLinkedAccount] bit NULL DEFAULT 0,
    [bitDefBank] bit NULL DEFAULT 0,
    [bitLinkDeposit] bit NULL DEFAULT 0,
    [bitLinkPrePay] bit NULL DEFAULT 0,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [bitLinkExc] bit NULL DEFAULT 0,
    [bitAllowCenters] bit NULL DEFAULT 0,
    [intCheqNumber] bigint NULL,
    [strCurrency] nvarchar(10) NULL,
    [decOpenBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decLYOpenBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decLYEndBalanceF] decimal(19,4) NULL DEFAULT 0,
    [bitLinkGRV] bit NULL DEFAULT 0,
    [bitLinkAddCost] bit NULL DEFAULT 0,
    [bitLinkDelAdvice] bit NULL DEFAULT 0,
    [bitLinkWIP] bit NULL DEFAULT 0,
    [bitLinkManStandardCost] bit NULL DEFAULT 0,
    [bitLinkGoodsInTransit] bit NULL DEFAULT 0,
    [bitLinkAPVendMast] bit NULL DEFAULT 0,
    [bitLinkPrepayVendMast] bit NULL DEFAULT 0,
    [bitLinkARCustMast] bit NULL DEFAULT 0,
    [bitLinkDepositCustMast] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblAccounts] PRIMARY KEY ([intGLNumber])
)
GO

CREATE TABLE [dbo].[tblDimensionProfiles] (
    [strDimProCode] nvarchar(50) NOT NULL,
    [strDescription] nvarchar(255) NULL,
    [bitAutoInvoke] bit NULL DEFAULT 0,
    [intRoundingDecimals] int NULL,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblDimensionProfiles] PRIMARY KEY ([strDimProCode])
)
GO

CREATE TABLE [dbo].[tblDimProLines] (
    [strDimProCode] nvarchar(50) NOT NULL,
    [intLineNo] int NOT NULL,
    [strLineDesc] nvarchar(255) NULL,
    [decDefaultValue] decimal(19,4) NULL DEFAULT 0,
    [bitReadOnly] bit NULL DEFAULT 0,
    [bitVisible] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblDimProLines] PRIMARY KEY ([strDimProCode], [intLineNo])
)
GO

CREATE TABLE [dbo].[tblInvCat] (
    [strCategory] nvarchar(50) NOT NULL,
    [strDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [decMinMarginPerc] decimal(19,4) NULL DEFAULT 0,
    [bitUseMinMarginPerc] bit NULL DEFAULT 0,
    [intAlertOnMinMarginPerc] int NULL,
    [strCatDesc] nvarchar(255) NULL,
    [bitDefault] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvCat] PRIMARY KEY ([strCategory])
)
GO

CREATE TABLE [dbo].[tblInvCatSec] (
    [strCategory] nvarchar(50) NOT NULL,
    [strUserName] nvarchar(100) NOT NULL,
    CONSTRAINT [PK_tblInvCatSec] PRIMARY KEY ([strCategory], [strUserName])
)
GO

CREATE TABLE [dbo].[tblInv] (
    [strPartNumber] nvarchar(50) NOT NULL,
    [strDesc] nvarchar(255) NULL,
    [intType] tinyint NULL,
    [strCategory] nvarchar(100) NULL,
    [strAcctSet] nvarchar(100) NULL,
    [intExpAcct] nvarchar(100) NULL,
    [decCostOnPO] decimal(19,4) NULL DEFAULT 0,
    [bitUseLPPOnPO] bit NULL DEFAULT 0,
    [intReorderQty] int NULL,
    [strBuyUnit] nvarchar(100) NULL,
    [strStockUnit] nvarchar(100) NULL,
    [decBuyToStock] decimal(19,4) NULL DEFAULT 0,
    [bitAllowPriceChg] bit NULL DEFAULT 0,
    [dteDateLastSale] datetime NULL,
    [dteLastPurchase] datetime NULL,
    [decLastPPUnit] decimal(19,4) NULL DEFAULT 0,
    [dteLastUpdated] datetime NULL,
    [bitUseBOM] bit NULL DEFAULT 0,
    [intBOMQty] int NULL,
    [strAddInfo] nvarchar(max) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [decSumAvail] decimal(19,4) NULL DEFAULT 0,
    [decSumAlloc] decimal(19,4) NULL DEFAULT 0,
    [decSumOnHand] decimal(19,4) NULL DEFAULT 0,
    [decSumValue] decimal(19,4) NULL DEFAULT 0,
    [decSumOnOrder] decimal(19,4) NULL DEFAULT 0,
    [decSumOpenQty] decimal(19,4) NULL DEFAULT 0,
    [decSumOpenValue] decimal(19,4) NULL DEFAULT 0,
    [decSumValYearStart] decimal(19,4) NULL DEFAULT 0,
    [decSumQtyYearStart] decimal(19,4) NULL DEFAULT 0,
    [decSumAmtSoldYTD] decimal(19,4) NULL DEFAULT 0,
    [decSumAmtSoldLY] decimal(19,4) NULL DEFAULT 0,
    [decSumQtySoldYTD] decimal(19,4) NULL DEFAULT 0,
    [decSumQtySoldLY] decimal(19,4) NULL DEFAULT 0,
    [decSumCOGSYTD] decimal(19,4) NULL DEFAULT 0,
    [decSumCOGSLY] decimal(19,4) NULL DEFAULT 0,
    [intSumNumTransYTD] bigint NULL,
    [intSumNumTransLY] bigint NULL,
    [bitAutoBuild] bit NULL DEFAULT 0,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strBarCode] nvarchar(100) NULL,
    [decStandardCost] decimal(19,4) NULL DEFAULT 0,
    [strBinLoc] nvarchar(100) NULL,
    [bitItemNumConvUsed] bit NULL DEFAULT 0,
    [strSellUnit] nvarchar(100) NULL,
    [strSellStockUnit] nvarchar(100) NULL,
    [decSellFromStock] decimal(19,4) NULL DEFAULT 0,
    [strItemSegment1] nvarchar(100) NULL,
    [strItemSegment2] nvarchar(100) NULL,
    [strItemSegment3] nvarchar(100) NULL,
    [strItemSegment4] nvarchar(100) NULL,
    [strInvNumConv] nvarchar(100) NULL,
    [bitInvSerialType] bit NULL DEFAULT 0,
    [strInvSerialType] nvarchar(100) NULL,
    [decRepairCharge] decimal(19,4) NULL DEFAULT 0,
    [strBarCode2] nvarchar(100) NULL,
    [bitVoucherEnabled] bit NULL DEFAULT 0,
    [strVoucherCode] nvarchar(100) NULL,
    [decDefSaleQty] decimal(19,4) NULL DEFAULT 0,
    [strExtendedDesc] nvarchar(max) NULL,
    [bitInvExtDescOnSI] bit NULL DEFAULT 0,
    [bitInvExtDescOnSO] bit NULL DEFAULT 0,
    [bitInvExtDescOnSQ] bit NULL DEFAULT 0,
    [bitInvExtDescOnSFHQ] bit NULL DEFAULT 0,
    [bitInvExtDescOnCR] bit NULL DEFAULT 0,
    [bitInvExtDescOnPI] bit NULL DEFAULT 0,
    [bitInvExtDescOnPO] bit NULL DEFAULT 0,
    [bitInvExtDescOnPQ] bit NULL DEFAULT 0,
    [bitWebstoreItem] bit NULL DEFAULT 0,
    [blnService] bit NULL DEFAULT 0,
    [blnInactive] bit NULL DEFAULT 0,
    [intGLAsset] nvarchar(100) NULL,
    [intGLRevenue] nvarchar(100) NULL,
    [intGLExpCOGS] nvarchar(100) NULL,
    [intGLVariance] nvarchar(100) NULL,
    [decMinMarginPerc] decimal(19,4) NULL DEFAULT 0,
    [bitUseMinMarginPerc] bit NULL DEFAULT 0,
    [intAlertOnMinMarginPerc] int NULL,
    [bitAllowHyphens] bit NULL DEFAULT 0,
    [bitSeg1Enabled] bit NULL DEFAULT 0,
    [bitSeg1Checked] bit NULL DEFAULT 0,
    [strSeg1Name] nvarchar(255) NULL,
    [intSeg1Attribute] int NULL,
    [intSeg1Places] int NULL,
    [bitSeg2Enabled] bit NULL DEFAULT 0,
    [bitSeg2Checked] bit NULL DEFAULT 0,
    [strSeg2Name] nvarchar(255) NULL,
    [intSeg2Attribute] int NULL,
    [intSeg2Places] int NULL,
    [bitSeg3Enabled] bit NULL DEFAULT 0,
    [bitSeg3Checked] bit NULL DEFAULT 0,
    [strSeg3Name] nvarchar(255) NULL,
    [intSeg3Attribute] int NULL,
    [intSeg3Places] int NULL,
    [bitSeg4Enabled] bit NULL DEFAULT 0,
    [bitSeg4Checked] bit NULL DEFAULT 0,
    [strSeg4Name] nvarchar(255) NULL,
    [intSeg4Attribute] int NULL,
    [intSeg4Places] int NULL,
    [bitDefault] bit NULL DEFAULT 0,
    [bitMethod] bit NULL DEFAULT 0,
    [intMin] int NULL,
    [intMax] int NULL,
    [intFormat] int NULL,
    [bitPrintInv] bit NULL DEFAULT 0,
    [bitTrackExpiryDate] bit NULL DEFAULT 0,
    [intExpiryDateAuthGRV] int NULL,
    [intExpiryDateAuthPI] int NULL,
    [intExpiryDateAuthDN] int NULL,
    [intExpiryDateAuthSI] int NULL,
    [intExpiryDateAuthCN] int NULL,
    [intExpiryDateAuthAD] int NULL,
    [intExpiryDateAuthAS] int NULL,
    [intExpiryDateAuthTR] int NULL,
    [bitBCBreakdown] bit NULL DEFAULT 0,
    [strBCFlag] nvarchar(100) NULL,
    [bitBC1Enabled] bit NULL DEFAULT 0,
    [strBC1Type] nvarchar(100) NULL,
    [intBC1StartPos] tinyint NULL,
    [intBC1EndPos] tinyint NULL,
    [bitBC2Enabled] bit NULL DEFAULT 0,
    [strBC2Type] nvarchar(100) NULL,
    [intBC2StartPos] tinyint NULL,
    [intBC2EndPos] tinyint NULL,
    [bitBC3Enabled] bit NULL DEFAULT 0,
    [strBC3Type] nvarchar(100) NULL,
    [intBC3StartPos] tinyint NULL,
    [intBC3EndPos] tinyint NULL,
    [bitBC4Enabled] bit NULL DEFAULT 0,
    [strBC4Type] nvarchar(100) NULL,
    [intBC4StartPos] tinyint NULL,
    [intBC4EndPos] tinyint NULL,
    [bitBC5Enabled] bit NULL DEFAULT 0,
    [strBC5Type] nvarchar(100) NULL,
    [intBC5StartPos] tinyint NULL,
    [intBC5EndPos] tinyint NULL,
    [strDescription] nvarchar(255) NULL,
    [strWindow] nvarchar(100) NULL,
    [strValue] nvarchar(100) NULL,
    [decRetailValue] decimal(19,4) NULL DEFAULT 0,
    [strVendorName] nvarchar(255) NULL,
    [intDecimalQuantity] int NULL,
    [decMovingAvgCost] decimal(19,4) NULL DEFAULT 0,
    [strSubCategory] nvarchar(100) NULL,
    [strSubCategoryGroup] nvarchar(100) NULL,
    [bitOtherCmp] bit NULL DEFAULT 0,
    [decSumManuf] decimal(19,4) NULL DEFAULT 0,
    [decTransferOrder] decimal(19,4) NULL DEFAULT 0,
    [decGoodsInTransit] decimal(19,4) NULL DEFAULT 0,
    [strUnitOfMeasure] nvarchar(100) NULL,
    [strDimProCode] nvarchar(100) NULL,
    [strRSTTerminalSync] nvarchar(100) NULL,
    [decMass] decimal(19,4) NULL DEFAULT 0,
    [decVolumetricWeight] decimal(19,4) NULL DEFAULT 0,
    [decW] decimal(19,4) NULL DEFAULT 0,
    [decH] decimal(19,4) NULL DEFAULT 0,
    [decD] decimal(19,4) NULL DEFAULT 0,
    [decCube] decimal(19,4) NULL DEFAULT 0,
    [decFactor] decimal(19,4) NULL DEFAULT 0,
    [bitPrintComp] bit NULL DEFAULT 0,
    [dteWebStoreItemUpdated] datetime NULL,
    [bitPallet] bit NULL DEFAULT 0,
    [strItemSegment] nvarchar(100) NULL,
    [bitAutoBuildSameLoc] bit NULL DEFAULT 0,
    [bitSumComp] bit NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    [bitAllowAdjustKitCompOnDoc] bit NULL DEFAULT 0,
    [bitDimProPurchases] bit NULL DEFAULT 0,
    [decMinimumOrderQuantity] decimal(19,4) NULL DEFAULT 0,
    [strHSCode] nvarchar(100) NULL,
    [strHSDesc] nvarchar(255) NULL,
    [decEconomicOrderQty] decimal(19,4) NULL DEFAULT 0,
    [decLastManCost] decimal(19,4) NULL DEFAULT 0,
    [decOrderLeadTime] decimal(19,4) NULL DEFAULT 0,
    [decMinimumLevel] decimal(19,4) NULL DEFAULT 0,
    [decMaxLevel] decimal(19,4) NULL DEFAULT 0,
    [strVendName] nvarchar(255) NULL,
    [bitDimProSales] bit NULL DEFAULT 0,
    [strBOMNotes] nvarchar(max) NULL,
    [strInvWCCode] nvarchar(100) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [strWIPDocID] nvarchar(100) NULL,
    [bitInvExtDescOnBRQ] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblInv] PRIMARY KEY ([strPartNumber]),
    [bitInclInvForecast] bit NULL DEFAULT 0,
    [bitExclCommission] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvExt] (
    [strPartNumber] nvarchar(50) NOT NULL,
    [strLocName] nvarchar(100) NOT NULL,
    [strAcctSet] nvarchar(100) NULL,
    [strBinLoc] nvarchar(100) NULL,
    [decOnHand] decimal(19,4) NULL DEFAULT 0,
    [decAlloc] decimal(19,4) NULL DEFAULT 0,
    [decAvail] decimal(19,4) NULL DEFAULT 0,
    [decOnOrder] decimal(19,4) NULL DEFAULT 0,
    [decManuf] decimal(19,4) NULL DEFAULT 0,
    [decValue] decimal(19,4) NULL DEFAULT 0,
    [decOpenQty] decimal(19,4) NULL DEFAULT 0,
    [decOpenValue] decimal(19,4) NULL DEFAULT 0,
    [decMinimumLevel] decimal(19,4) NULL DEFAULT 0,
    [decMaxLevel] decimal(19,4) NULL DEFAULT 0,
    [intReorderPoint] int NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitDefault] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvExt] PRIMARY KEY ([strPartNumber], [strLocName])
)
GO

CREATE TABLE [dbo].[tblPriceListsByDate] (
    [uidPriceBasedID] uniqueidentifier NOT NULL,
    [strPricelist] nvarchar(100) NULL,
    [dteStartDate] datetime NULL,
    [dteFinishDate] datetime NULL,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblPriceListsByDate] PRIMARY KEY ([uidPriceBasedID])
)
GO

CREATE TABLE [dbo].[tblInvPrice] (
    [strPartNumber] nvarchar(50) NOT NULL,
    [strPricelist] nvarchar(100) NOT NULL,
    [uidPriceBasedID] uniqueidentifier NOT NULL,
    [decSelling] decimal(19,4) NULL DEFAULT 0,
    [decEstLocalCost] decimal(19,4) NULL DEFAULT 0,
    [decEstImportCost] decimal(19,4) NULL DEFAULT 0,
    [bitPromotionalPricing] bit NULL DEFAULT 0,
    [dtePromotionalStartDate] datetime NULL,
    [dtePromotionalEndDate] datetime NULL,
    [decPromotionalPrice] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvPrice] PRIMARY KEY ([strPartNumber], [strPricelist], [uidPriceBasedID])
)
GO

CREATE TABLE [dbo].[tblEmpItemBudgetDT] (
    [strEmpNumber] nvarchar(50) NOT NULL,
    [strPartNumber] nvarchar(50) NOT NULL,
    [decBudgetQty] decimal(19,4) NULL DEFAULT 0,
    [intBudgetFrequency] int NULL,
    CONSTRAINT [PK_tblEmpItemBudgetDT] PRIMARY KEY ([strEmpNumber], [strPartNumber])
)
GO

CREATE TABLE [dbo].[tblInvCust] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strPartNumber] nvarchar(50) NULL,
    [strCustName] nvarchar(255) NULL,
    [strItemCode] nvarchar(100) NULL,
    [strItemDesc] nvarchar(255) NULL,
    CONSTRAINT [PK_tblInvCust] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblInvVend] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strPartNumber] nvarchar(50) NULL,
    [strVendName] nvarchar(255) NULL,
    [strItemCode] nvarchar(100) NULL,
    [strItemDesc] nvarchar(255) NULL,
    [intWarrantyDays] int NULL,
    [decPrice] decimal(19,4) NULL DEFAULT 0,
    [bitPreferred] bit NULL DEFAULT 0,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decLocalPrice] decimal(19,4) NULL DEFAULT 0,
    [decLandedCostFactor] decimal(19,4) NULL DEFAULT 0,
    [decPriceDisc] decimal(19,4) NULL DEFAULT 0,
    [decOnHand] decimal(19,4) NULL DEFAULT 0,
    [decAvail] decimal(19,4) NULL DEFAULT 0,
    [bitOtherCmp] bit NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    CONSTRAINT [PK_tblInvVend] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblDepreciationMethods] (
    [strCode] nvarchar(100) NOT NULL,
    [strDescription] nvarchar(255) NULL,
    [intCalculationMethod] int NULL,
    [decPercentage] decimal(19,4) NULL DEFAULT 0,
    [intYears] int NULL,
    [decIniPercentage] decimal(19,4) NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblDepreciationMethods] PRIMARY KEY ([strCode])
)
GO

CREATE TABLE [dbo].[tblDepreciationMethodYears] (
    [strCode] nvarchar(100) NOT NULL,
    [intYearNumber] int NOT NULL,
    [decPercentage] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblDepreciationMethodYears] PRIMARY KEY ([strCode], [intYearNumber])
)
GO

CREATE TABLE [dbo].[tblDisposalMethods] (
    [strCode] nvarchar(100) NOT NULL,
    [lngID] bigint NULL,
    [strDescription] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblDisposalMethods] PRIMARY KEY ([strCode])
)
GO

CREATE TABLE [dbo].[tblCostTypes] (
    [strCode] nvarchar(100) NOT NULL,
    [lngID] bigint NULL,
    [strDescription] nvarchar(255) NULL,
    [strUOM] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblCostTypes] PRIMARY KEY ([strCode])
)
GO

CREATE TABLE [dbo].[tblAssetTypes] (
    [strCode] nvarchar(100) NOT NULL,
    [strDescription] nvarchar(255) NULL,
    [intDepAccNo] nvarchar(100) NULL,
    [intExpAccNo] nvarchar(100) NULL,
    [intAssetAccNo] nvarchar(100) NULL,
    [intRepairAccNo] nvarchar(100) NULL,
    [strDepreciationCode1] nvarchar(100) NULL,
    [blnUpdateGLCode1] bit NULL DEFAULT 0,
    [strDepreciationCode2] nvarchar(100) NULL,
    [blnUpdateGLCode2] bit NULL DEFAULT 0,
    [strDepreciationCode3] nvarchar(100) NULL,
    [blnUpdateGLCode3] bit NULL DEFAULT 0,
    [strDepreciationCode4] nvarchar(100) NULL,
    [blnUpdateGLCode4] bit NULL DEFAULT 0,
    [strDepreciationCode5] nvarchar(100) NULL,
    [blnUpdateGLCode5] bit NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0,
    [blnNBVDisplay1] bit NULL DEFAULT 0,
    [blnNBVDisplay2] bit NULL DEFAULT 0,
    [blnNBVDisplay3] bit NULL DEFAULT 0,
    [blnNBVDisplay4] bit NULL DEFAULT 0,
    [blnNBVDisplay5] bit NULL DEFAULT 0,
    [strProfitLossOnSaleAccNo] nvarchar(100) NULL,
    CONSTRAINT [PK_tblAssetTypes] PRIMARY KEY ([strCode])
)
GO

CREATE TABLE [dbo].[tblAssets] (
    [strAssetCode] nvarchar(100) NOT NULL,
    [strAssetDesc] nvarchar(255) NULL,
    [strAssetTypeCode] nvarchar(100) NULL,
    [uidCenterID] uniqueidentifier NULL,
    [strProjNumber] nvarchar(100) NULL,
    [decQuantity] decimal(19,4) NULL DEFAULT 0,
    [dteDepreciateFrom] datetime NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [strTagNumber] nvarchar(100) NULL,
    [dteDisposalDate] datetime NULL,
    [strDisposalCode] nvarchar(100) NULL,
    [decDisposalAmount] decimal(19,4) NULL DEFAULT 0,
    [strVendNumber] nvarchar(100) NULL,
    [dtePurchaseDate] datetime NULL,
    [strFinanceMethod] nvarchar(100) NULL,
    [decIntRate] decimal(19,4) NULL DEFAULT 0,
    [intPeriod] int NULL,
    [strAccNumber] nvarchar(100) NULL,
    [strCapexOrder] nvarchar(100) NULL,
    [decPurchasePrice] decimal(19,4) NULL DEFAULT 0,
    [decResidualValue] decimal(19,4) NULL DEFAULT 0,
    [decInsuredValue] decimal(19,4) NULL DEFAULT 0,
    [decSalvageValue] decimal(19,4) NULL DEFAULT 0,
    [decReplacementValue] decimal(19,4) NULL DEFAULT 0,
    [decDepreciableValue] decimal(19,4) NULL DEFAULT 0,
    [decRevaluationValue] decimal(19,4) NULL DEFAULT 0,
    [dteLastDeprecationDate] datetime NULL,
    [decRemainingValue] decimal(19,4) NULL DEFAULT 0,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitIsSubAsset] bit NULL DEFAULT 0,
    [lngJourID] bigint NULL,
    [bitIsRevaluationValueActive] bit NULL DEFAULT 0,
    [decProfitOrLossOnSale] decimal(19,4) NULL DEFAULT 0,
    [decOpeningAccumulatedDepreciation1] decimal(19,4) NULL DEFAULT 0,
    [decOpeningAccumulatedDepreciation2] decimal(19,4) NULL DEFAULT 0,
    [decOpeningAccumulatedDepreciation3] decimal(19,4) NULL DEFAULT 0,
    [decOpeningAccumulatedDepreciation4] decimal(19,4) NULL DEFAULT 0,
    [decOpeningAccumulatedDepreciation5] decimal(19,4) NULL DEFAULT 0,
    [strBarCode] nvarchar(100) NULL,
    [strVendorInvoiceNumber] nvarchar(100) NULL,
    [strDepreciationCode1] nvarchar(100) NULL,
    [strDepreciationCode2] nvarchar(100) NULL,
    [strDepreciationCode3] nvarchar(100) NULL,
    [strDepreciationCode4] nvarchar(100) NULL,
    [strDepreciationCode5] nvarchar(100) NULL,
    [intLineNo] int NULL,
    CONSTRAINT [PK_tblAssets] PRIMARY KEY ([strAssetCode])
)
GO

CREATE TABLE [dbo].[tblAssetF] (
    [strAssetCode] nvarchar(100) NOT NULL,
    [strFileName] nvarchar(255) NOT NULL,
    [dteModified] datetime NULL,
    [strType] nvarchar(100) NULL,
    [intSize] bigint NULL,
    [strUserName] nvarchar(255) NULL,
    [bitEnc] bit NULL DEFAULT 0,
    [imgFile] varbinary(max) NULL,
    CONSTRAINT [PK_tblAssetF] PRIMARY KEY ([strAssetCode], [strFileName])
)
GO

CREATE TABLE [dbo].[tblAssetImg] (
    [Image_ID] int IDENTITY(1,1) NOT NULL,
    [strAssetCode] nvarchar(100) NULL,
    [imgData] varbinary(max) NULL,
    [bitDefaultImage] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblAssetImg] PRIMARY KEY ([Image_ID])
)
GO

CREATE TABLE [dbo].[tblAssetLocationBuilding] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strBuildingName] nvarchar(255) NULL,
    [strFloor] nvarchar(100) NULL,
    [strRoom] nvarchar(100) NULL,
    CONSTRAINT [PK_tblAssetLocationBuilding] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblAssetLocation] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strAssetCode] nvarchar(100) NULL,
    [dteTransferDate] datetime NULL,
    [strBuilding] nvarchar(100) NULL,
    [strFloor] nvarchar(100) NULL,
    [strRoom] nvarchar(100) NULL,
    [intDept] int NULL,
    [strCustodian] nvarchar(100) NULL,
    [strContactNo] nvarchar(100) NULL,
    [strEmail] nvarchar(255) NULL,
    [lngBuildingID] bigint NULL,
    CONSTRAINT [PK_tblAssetLocation] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblAssetRepairs] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strAssetCode] nvarchar(100) NULL,
    [dteRepairDate] datetime NULL,
    [strCostCode] nvarchar(100) NULL,
    [strVendNumber] nvarchar(100) NULL,
    [strInvPDocID] nvarchar(100) NULL,
    [decCost] decimal(19,4) NULL DEFAULT 0,
    [strAddInfo] nvarchar(max) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [intAssetCostType] int NULL,
    CONSTRAINT [PK_tblAssetRepairs] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblAssetUsage] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strAssetCode] nvarchar(100) NULL,
    [intYear] int NULL,
    [intMonth] int NULL,
    [strUnit] nvarchar(100) NULL,
    [decFrom] decimal(19,4) NULL DEFAULT 0,
    [decTo] decimal(19,4) NULL DEFAULT 0,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblAssetUsage] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblAssetsSub] (
    [strAssetCode] nvarchar(100) NOT NULL,
    [strSubAssetCode] nvarchar(100) NOT NULL,
    CONSTRAINT [PK_tblAssetsSub] PRIMARY KEY ([strAssetCode], [strSubAssetCode])
)
GO

CREATE TABLE [dbo].[tblDepreciationHistory] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strAssetCode] nvarchar(100) NULL,
    [dteDepreciationDate] datetime NULL,
    [decOtherValue1] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue2] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue3] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue4] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue5] decimal(19,4) NULL DEFAULT 0,
    [intDeptCnt] int NULL,
    CONSTRAINT [PK_tblDepreciationHistory] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblAccountsLegend] (
    [intAccType] int NOT NULL,
    [intGLNumberFrom] int NULL,
    [intGLNumberTo] int NULL,
    CONSTRAINT [PK_tblAccountsLegend] PRIMARY KEY ([intAccType])
)
GO

CREATE TABLE [dbo].[tblAccountsDept] (
    [intGLNumber] nvarchar(50) NOT NULL,
    [intDept] int NOT NULL,
    [strAcctDept] nvarchar(100) NULL,
    [decOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [decBalance] decimal(19,4) NULL DEFAULT 0,
    [decLYOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [decLYEndBalance] decimal(19,4) NULL DEFAULT 0,
    [bitBudget] bit NULL DEFAULT 0,
    [bitUsed] bit NULL DEFAULT 0,
    [bitUsedLY] bit NULL DEFAULT 0,
    [decOpenBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decLYOpenBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decLYEndBalanceF] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblAccountsDept] PRIMARY KEY ([intGLNumber], [intDept])
)
GO

CREATE TABLE [dbo].[tblCustPostDatedCheque] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strCustName] nvarchar(255) NULL,
    [dteChequeDate] datetime NULL,
    [strChequeNumber] nvarchar(100) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [dteDepositDate] datetime NULL,
    [bitIsDeposited] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblCustPostDatedCheque] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblVendPostDatedCheque] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strVendName] nvarchar(255) NULL,
    [dteChequeDate] datetime NULL,
    [strChequeNumber] nvarchar(100) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [dteDepositDate] datetime NULL,
    [bitIsDeposited] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblVendPostDatedCheque] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblDocuments] (
    [lngDocumentID] bigint IDENTITY(1,1) NOT NULL,
    [strDocumentNumber] nvarchar(100) NULL,
    [strFileName] nvarchar(255) NULL,
    [strDescription] nvarchar(255) NULL,
    [strExtension] nvarchar(100) NULL,
    [varFile] varbinary(max) NULL,
    [dteModified] datetime NULL,
    [strType] nvarchar(100) NULL,
    [intSize] bigint NULL,
    [strUserName] nvarchar(255) NULL,
    [bitEnc] bit NULL DEFAULT 0,
    [intAttachOn] int NULL,
    [bitItemLine] bit NULL DEFAULT 0,
    [intLineNo] int NULL,
    [bitPosted] bit NULL DEFAULT 0,
    [bitIsSignature] bit NULL DEFAULT 0,
    [strSignatureName] nvarchar(255) NULL,
    CONSTRAINT [PK_tblDocuments] PRIMARY KEY ([lngDocumentID])
)
GO

CREATE TABLE [dbo].[tblGLSegmentSetup] (
    [intSegmentSetupId] int IDENTITY(1,1) NOT NULL,
    [intSegmentId] int NULL,
    [strCode] nvarchar(100) NULL,
    [strDescription] nvarchar(255) NULL,
    [bitIsPrimary] bit NULL DEFAULT 0,
    [intAccType] int NULL,
    [intAccClass] int NULL,
    [intGroupCode] int NULL,
    CONSTRAINT [PK_tblGLSegmentSetup] PRIMARY KEY ([intSegmentSetupId])
)
GO

CREATE TABLE [dbo].[tblGLSegmentFormatSetup] (
    [strGLAccountSegment] nvarchar(100) NOT NULL,
    [strSeg1Name] nvarchar(255) NULL,
    [intSeg1Format] int NULL,
    [intSeg1Length] int NULL,
    [strSeg2Name] nvarchar(255) NULL,
    [intSeg2Format] int NULL,
    [intSeg2Length] int NULL,
    [strSeg3Name] nvarchar(255) NULL,
    [intSeg3Format] int NULL,
    [intSeg3Length] int NULL,
    [strSeg4Name] nvarchar(255) NULL,
    [intSeg4Format] int NULL,
    [intSeg4Length] int NULL,
    [strSeg5Name] nvarchar(255) NULL,
    [intSeg5Format] int NULL,
    [intSeg5Length] int NULL,
    [strSeg6Name] nvarchar(255) NULL,
    [intSeg6Format] int NULL,
    [intSeg6Length] int NULL,
    [strSeg7Name] nvarchar(255) NULL,
    [intSeg7Format] int NULL,
    [intSeg7Length] int NULL,
    [strSeg8Name] nvarchar(255) NULL,
    [intSeg8Format] int NULL,
    [intSeg8Length] int NULL,
    [strSeg9Name] nvarchar(255) NULL,
    [intSeg9Format] int NULL,
    [intSeg9Length] int NULL,
    [strSeg10Name] nvarchar(255) NULL,
    [intSeg10Format] int NULL,
    [intSeg10Length] int NULL,
    [bitIsUsed] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblGLSegmentFormatSetup] PRIMARY KEY ([strGLAccountSegment])
)
GO

CREATE TABLE [dbo].[tblItemSegmentSetup] (
    [intSegmentSetupId] int IDENTITY(1,1) NOT NULL,
    [intSegmentId] int NULL,
    [strCode] nvarchar(100) NULL,
    [strDescription] nvarchar(255) NULL,
    [strInvNumConv] nvarchar(100) NULL,
    [strOldInvNumConv] nvarchar(100) NULL,
    CONSTRAINT [PK_tblItemSegmentSetup] PRIMARY KEY ([intSegmentSetupId])
)
GO

CREATE TABLE [dbo].[tblItemSegmentFormatSetup] (
    [strInvNumConv] nvarchar(100) NOT NULL,
    [strDesc] nvarchar(255) NULL,
    [intType] int NULL,
    [bitAllowHyphens] bit NULL DEFAULT 0,
    [bitSeg1Enabled] bit NULL DEFAULT 0,
    [bitSeg1Checked] bit NULL DEFAULT 0,
    [strSeg1Name] nvarchar(255) NULL,
    [intSeg1Attribute] int NULL,
    [intSeg1Places] int NULL,
    [bitSeg2Enabled] bit NULL DEFAULT 0,
    [bitSeg2Checked] bit NULL DEFAULT 0,
    [strSeg2Name] nvarchar(255) NULL,
    [intSeg2Attribute] int NULL,
    [intSeg2Places] int NULL,
    [bitSeg3Enabled] bit NULL DEFAULT 0,
    [bitSeg3Checked] bit NULL DEFAULT 0,
    [strSeg3Name] nvarchar(255) NULL,
    [intSeg3Attribute] int NULL,
    [intSeg3Places] int NULL,
    [bitSeg4Enabled] bit NULL DEFAULT 0,
    [bitSeg4Checked] bit NULL DEFAULT 0,
    [strSeg4Name] nvarchar(255) NULL,
    [intSeg4Attribute] int NULL,
    [intSeg4Places] int NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitDefault] bit NULL DEFAULT 0,
    [intNumberType] int NULL,
    [strOldInvNumConv] nvarchar(100) NULL,
    [intSeg4Type] int NULL,
    [strSeg4StartAt] nvarchar(100) NULL,
    [intSeg1Type] int NULL,
    [strSeg1StartAt] nvarchar(100) NULL,
    [intSeg2Type] int NULL,
    [strSeg2StartAt] nvarchar(100) NULL,
    [intSeg3Type] int NULL,
    [strSeg3StartAt] nvarchar(100) NULL,
    CONSTRAINT [PK_tblItemSegmentFormatSetup] PRIMARY KEY ([strInvNumConv])
)
GO

CREATE TABLE [dbo].[tblVendorRecon] (
    [lngVenReconId] bigint IDENTITY(1,1) NOT NULL,
    [strVendorNo] nvarchar(100) NULL,
    [dteReconDate] datetime NULL,
    [decLedgerBalance] decimal(19,4) NULL DEFAULT 0,
    [decStatementBalance] decimal(19,4) NULL DEFAULT 0,
    [strUserName] nvarchar(255) NULL,
    [strComment] nvarchar(max) NULL,
    [dteSystemDate] datetime NULL,
    CONSTRAINT [PK_tblVendorRecon] PRIMARY KEY ([lngVenReconId])
)
GO

CREATE TABLE [dbo].[tblVendorReconRE] (
    [strREName] nvarchar(255) NOT NULL,
    [strVendorNo] nvarchar(100) NULL,
    [dteReconDate] datetime NULL,
    [decLedgerBalance] decimal(19,4) NULL DEFAULT 0,
    [decStatementBalance] decimal(19,4) NULL DEFAULT 0,
    [strComment] nvarchar(max) NULL,
    [dteLastProcDate] datetime NULL,
    [bitIsReconciled] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblVendorReconRE] PRIMARY KEY ([strREName])
)
GO

CREATE TABLE [dbo].[tblVendorReconReasons] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strName] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblVendorReconReasons] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblAcctBudgets] (
    [intGLNumber] nvarchar(50) NOT NULL,
    [decPeriod1] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblAcctBudgets] PRIMARY KEY ([intGLNumber])
)
GO

CREATE TABLE [dbo].[tblBankRecAccts] (
    [intGLNumber] nvarchar(50) NOT NULL,
    [intInterestRev] nvarchar(100) NULL,
    [intInterestExp] nvarchar(100) NULL,
    CONSTRAINT [PK_tblBankRecAccts] PRIMARY KEY ([intGLNumber])
)
GO

CREATE TABLE [dbo].[tblContractBillTypes] (
    [strContBillType] nvarchar(100) NOT NULL,
    [strContBillTypeDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [intChargeonFreq] int NULL,
    [intChargeonFreqType] int NULL,
    [intChargeonDay] int NULL,
    [bitChargeImmediate] bit NULL DEFAULT 0,
    [bitLimitOccourance] bit NULL DEFAULT 0,
    [intLimitOccouranceTimes] int NULL,
    [dteSystemDate] datetime NULL,
    [dteActivateFrom] datetime NULL,
    [dteTerminateOn] datetime NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblContractBillTypes] PRIMARY KEY ([strContBillType])
)
GO

CREATE TABLE [dbo].[tblInvLocBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strLocName] nvarchar(255) NULL,
    [strBinCode] nvarchar(100) NULL,
    [strDescription] nvarchar(255) NULL,
    [decCapacity] decimal(19,4) NULL DEFAULT 0,
    [strCapacityUnit] nvarchar(100) NULL,
    [bitPickingBin] bit NULL DEFAULT 0,
    [bitReceivingBin] bit NULL DEFAULT 0,
    [bitProductionBin] bit NULL DEFAULT 0,
    [bitStockingBin] bit NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvLocBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblInvExtBin] (
    [strPartNumber] nvarchar(100) NOT NULL,
    [strLocName] nvarchar(255) NOT NULL,
    [lngBinId] bigint NOT NULL,
    [decAvail] decimal(19,4) NULL DEFAULT 0,
    [decAlloc] decimal(19,4) NULL DEFAULT 0,
    [decOnHand] decimal(19,4) NULL DEFAULT 0,
    [decMaximumQty] decimal(19,4) NULL DEFAULT 0,
    [bitAllowed] bit NULL DEFAULT 0,
    [bitDefault] bit NULL DEFAULT 0,
    [decOpenQty] decimal(19,4) NULL DEFAULT 0,
    [decOpenValue] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvExtBin] PRIMARY KEY ([strPartNumber], [strLocName], [lngBinId])
)
GO

CREATE TABLE [dbo].[tblCustomerContacts] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strName] nvarchar(255) NULL,
    [strCustName] nvarchar(255) NULL,
    [intJobTitle] bigint NULL,
    [strEmail] nvarchar(255) NULL,
    [strTel] nvarchar(100) NULL,
    [strFax] nvarchar(100) NULL,
    [strCell] nvarchar(100) NULL,
    [strStreet1] nvarchar(100) NULL,
    [strStreet2] nvarchar(100) NULL,
    [strCity] nvarchar(100) NULL,
    [strProvince] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [strFacebook] nvarchar(100) NULL,
    [strLinkedIn] nvarchar(100) NULL,
    [strSkype] nvarchar(100) NULL,
    [imgPicture] varbinary(max) NULL,
    CONSTRAINT [PK_tblCustomerContacts] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblVendorContacts] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strName] nvarchar(255) NULL,
    [strVendName] nvarchar(255) NULL,
    [intJobTitle] bigint NULL,
    [strEmail] nvarchar(255) NULL,
    [strTel] nvarchar(100) NULL,
    [strFax] nvarchar(100) NULL,
    [strCell] nvarchar(100) NULL,
    [strStreet1] nvarchar(100) NULL,
    [strStreet2] nvarchar(100) NULL,
    [strCity] nvarchar(100) NULL,
    [strProvince] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [strFacebook] nvarchar(100) NULL,
    [strLinkedIn] nvarchar(100) NULL,
    [strSkype] nvarchar(100) NULL,
    [imgPicture] varbinary(max) NULL,
    CONSTRAINT [PK_tblVendorContacts] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblAccountsLY] (
    [intGLNumber] nvarchar(50) NOT NULL,
    [strDesc] nvarchar(255) NULL,
    [intAccType] int NULL,
    [intGroupCode] int NULL,
    [intAccClass] int NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [decOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [decBalance] decimal(19,4) NULL DEFAULT 0,
    [decLYOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [decLYEndBalance] decimal(19,4) NULL DEFAULT 0,
    [bitBank] bit NULL DEFAULT 0,
    [bitRecon] bit NULL DEFAULT 0,
    [bitInventory] bit NULL DEFAULT 0,
    [bitBudget] bit NULL DEFAULT 0,
    [bitUsed] bit NULL DEFAULT 0,
    [bitUsedLY] bit NULL DEFAULT 0,
    [bitLinkREarnings] bit NULL DEFAULT 0,
    [bitLinkCEarnings] bit NULL DEFAULT 0,
    [bitLinkAP] bit NULL DEFAULT 0,
    [bitLinkPurDisc] bit NULL DEFAULT 0,
    [bitLinkAR] bit NULL DEFAULT 0,
    [bitLinkSalesDisc] bit NULL DEFAULT 0,
    [bitLinkAssCosts] bit NULL DEFAULT 0,
    [bitLinkAdjWriteOff] bit NULL DEFAULT 0,
    [bitIsLinkedAccount] bit NULL DEFAULT 0,
    [bitDefBank] bit NULL DEFAULT 0,
    [bitLinkDeposit] bit NULL DEFAULT 0,
    [bitLinkPrePay] bit NULL DEFAULT 0,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [bitLinkExc] bit NULL DEFAULT 0,
    [bitAllowCenters] bit NULL DEFAULT 0,
    [intCheqNumber] bigint NULL,
    [strCurrency] nvarchar(10) NULL,
    [decOpenBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decLYOpenBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decLYEndBalanceF] decimal(19,4) NULL DEFAULT 0,
    [bitLinkGRV] bit NULL DEFAULT 0,
    [bitLinkAddCost] bit NULL DEFAULT 0,
    [bitLinkDelAdvice] bit NULL DEFAULT 0,
    [bitLinkWIP] bit NULL DEFAULT 0,
    [bitLinkManStandardCost] bit NULL DEFAULT 0,
    [bitLinkGoodsInTransit] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblAccountsLY] PRIMARY KEY ([intGLNumber])
)
GO

CREATE TABLE [dbo].[tblAccountsHist] (
    [uidYearID] uniqueidentifier NOT NULL,
    [intGLNumber] nvarchar(50) NOT NULL,
    [strDesc] nvarchar(255) NULL,
    [intAccType] int NULL,
    [intGroupCode] int NULL,
    [intAccClass] int NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [decOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [decBalance] decimal(19,4) NULL DEFAULT 0,
    [decLYOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [decLYEndBalance] decimal(19,4) NULL DEFAULT 0,
    [bitBank] bit NULL DEFAULT 0,
    [bitRecon] bit NULL DEFAULT 0,
    [bitInventory] bit NULL DEFAULT 0,
    [bitBudget] bit NULL DEFAULT 0,
    [bitUsed] bit NULL DEFAULT 0,
    [bitUsedLY] bit NULL DEFAULT 0,
    [bitLinkREarnings] bit NULL DEFAULT 0,
    [bitLinkCEarnings] bit NULL DEFAULT 0,
    [bitLinkAP] bit NULL DEFAULT 0,
    [bitLinkPurDisc] bit NULL DEFAULT 0,
    [bitLinkAR] bit NULL DEFAULT 0,
    [bitLinkSalesDisc] bit NULL DEFAULT 0,
    [bitLinkAssCosts] bit NULL DEFAULT 0,
    [bitLinkAdjWriteOff] bit NULL DEFAULT 0,
    [bitIsLinkedAccount] bit NULL DEFAULT 0,
    [bitDefBank] bit NULL DEFAULT 0,
    [bitLinkDeposit] bit NULL DEFAULT 0,
    [bitLinkPrePay] bit NULL DEFAULT 0,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [bitLinkExc] bit NULL DEFAULT 0,
    [bitAllowCenters] bit NULL DEFAULT 0,
    [intCheqNumber] bigint NULL,
    [strCurrency] nvarchar(10) NULL,
    [decOpenBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decLYOpenBalanceF] decimal(19,4) NULL DEFAULT 0,
    [decLYEndBalanceF] decimal(19,4) NULL DEFAULT 0,
    [bitLinkGRV] bit NULL DEFAULT 0,
    [bitLinkAddCost] bit NULL DEFAULT 0,
    [bitLinkDelAdvice] bit NULL DEFAULT 0,
    [bitLinkWIP] bit NULL DEFAULT 0,
    [bitLinkManStandardCost] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblAccountsHist] PRIMARY KEY ([uidYearID], [intGLNumber])
)
GO

CREATE TABLE [dbo].[tblAcctHist] (
    [uidYearID] uniqueidentifier NOT NULL,
    [intFiscalYr] int NULL,
    [dteYearStart] datetime NULL,
    [dteYearEnd] datetime NULL,
    CONSTRAINT [PK_tblAcctHist] PRIMARY KEY ([uidYearID])
)
GO

CREATE TABLE [dbo].[tblInvAsmDocDTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strAsmDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvAsmDocDTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblInvIssReqDocDTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strInvIssReqDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvIssReqDocDTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblInvRepackDocDTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strRepackDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvRepackDocDTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblInvoiceDocDTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strInvDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvoiceDocDTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblInvoiceDocPDTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strInvPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblInvoiceDocPDTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblManCloseJobBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strInvDocId] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblManCloseJobBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblManWIPCompInvBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strWIPDocId] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblManWIPCompInvBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblOrderDocDADTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strOrdDADocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblOrderDocDADTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblOrderDocPGDTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strOrdPGDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblOrderDocPGDTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblPickTicketsDTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strPkTkDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [bitPickingBin] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblPickTicketsDTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblPurchaseREDTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strREName] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblPurchaseREDTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblSalesREDTBin] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strREName] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblSalesREDTBin] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblContractType] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strContractType] nvarchar(100) NULL,
    CONSTRAINT [PK_tblContractType] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblCustomerCatSec] (
    [strCustCategory] nvarchar(100) NOT NULL,
    [strUserName] nvarchar(255) NOT NULL,
    CONSTRAINT [PK_tblCustomerCatSec] PRIMARY KEY ([strCustCategory], [strUserName])
)
GO

CREATE TABLE [dbo].[tblAccountClass] (
    [intAccClass] int NOT NULL,
    [strAcctType] nvarchar(50) NULL,
    [strCustomLabel] nvarchar(100) NULL,
    [strDefaultLabel] nvarchar(100) NULL,
    CONSTRAINT [PK_tblAccountClass] PRIMARY KEY ([intAccClass])
)
GO

CREATE TABLE [dbo].[tblInvLocBinSec] (
    [strLocName] nvarchar(255) NOT NULL,
    [strBinCode] nvarchar(100) NOT NULL,
    [strUserName] nvarchar(255) NOT NULL,
    CONSTRAINT [PK_tblInvLocBinSec] PRIMARY KEY ([strLocName], [strBinCode], [strUserName])
)
GO

CREATE TABLE [dbo].[tblCurrencyExc] (
    [strCurrency] nvarchar(100) NOT NULL,
    [dteDate] datetime NOT NULL,
    [decRate] decimal(19,4) NULL DEFAULT 0,
    [decMinRate] decimal(19,4) NULL DEFAULT 0,
    [decMaxRate] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblCurrencyExc] PRIMARY KEY ([strCurrency], [dteDate])
)
GO

CREATE TABLE [dbo].[tblInvNumConv] (
    [strSeg1Name] nvarchar(255) NULL,
    [strSeg2Name] nvarchar(255) NULL,
    [strSeg3Name] nvarchar(255) NULL,
    [strSeg4Name] nvarchar(255) NULL,
    [strInvNumConv] nvarchar(100) NULL,
    [intSeg1Type] int NULL,
    [intSeg2Type] int NULL,
    [intSeg3Type] int NULL,
    [intSeg4Type] int NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitAllowHyphens] bit NULL DEFAULT 0,
    [bitSeg1Checked] bit NULL DEFAULT 0,
    [intSeg1Places] int NULL,
    [bitSeg2Checked] bit NULL DEFAULT 0,
    [intSeg2Places] int NULL,
    [bitSeg3Checked] bit NULL DEFAULT 0,
    [intSeg3Places] int NULL,
    [bitSeg4Checked] bit NULL DEFAULT 0,
    [intSeg4Places] int NULL,
    [strSeg4StartAt] nvarchar(100) NULL,
    [strSeg1StartAt] nvarchar(100) NULL,
    [strSeg2StartAt] nvarchar(100) NULL,
    [strSeg3StartAt] nvarchar(100) NULL,
    [intNumberType] int NULL
)
GO

CREATE TABLE [dbo].[tblTaxCodeExt] (
    [strTaxCode] nvarchar(100) NULL,
    [decRate] decimal(19,4) NULL DEFAULT 0,
    [bitIncluded] bit NULL DEFAULT 0,
    [strTaxName] nvarchar(255) NULL,
    [intStatus] int NULL
)
GO

CREATE TABLE [dbo].[tblTaxCodes] (
    [strTaxCode] nvarchar(100) NULL,
    [strDescription] nvarchar(255) NULL,
    [bitDefCustomers] bit NULL DEFAULT 0,
    [intAllowedJournals] int NULL,
    [bitDefVendors] bit NULL DEFAULT 0,
    [bitDefCBPayments] bit NULL DEFAULT 0,
    [bitDefCBReceipts] bit NULL DEFAULT 0,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblPasswordPolicy] (
    [Id] bigint IDENTITY(1,1) NOT NULL,
    [PolicyName] nvarchar(100) NULL,
    [MinLength] int NULL,
    [MaxLength] int NULL,
    [NoOfUppercaseLetters] int NULL,
    [NoOfDigits] int NULL,
    [NoOfSpecialLetters] int NULL,
    [IsApplied] bit NULL DEFAULT 0,
    [PasswordAgeInterval] int NULL,
    [SessionTimeOutInterval] int NULL,
    [IsSendEmailOnLogin] bit NULL DEFAULT 0,
    [IsInactive] bit NULL DEFAULT 0,
    [ModifiedBy] nvarchar(100) NULL,
    CONSTRAINT [PK_tblPasswordPolicy] PRIMARY KEY ([Id])
)
GO

CREATE TABLE [dbo].[tblPOSDrs] (
    [strDrawerName] nvarchar(100) NULL,
    [intStatus] int NULL,
    [intOfflineTerminalId] int NULL,
    [strAssignedUser] nvarchar(100) NULL,
    [dteSessionDate] datetime NULL,
    [strTerminal] nvarchar(100) NULL,
    [uidSessionID] uniqueidentifier NULL,
    [decOvSht] decimal(19,4) NULL DEFAULT 0,
    [dteCashedOut] datetime NULL,
    [decCloseVal] decimal(19,4) NULL DEFAULT 0,
    [decCurrentVal] decimal(19,4) NULL DEFAULT 0,
    [decOpenVal] decimal(19,4) NULL DEFAULT 0,
    [dteClosed] datetime NULL
)
GO

CREATE TABLE [dbo].[tblCubeViews] (
    [strViewName] nvarchar(100) NOT NULL,
    [strSQLViewName] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [bitCustomView] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblCubeViews] PRIMARY KEY ([strViewName])
)
GO

CREATE TABLE [dbo].[tblUsersCubes] (
    [strUserName] nvarchar(100) NULL,
    [strCubeName] nvarchar(100) NULL,
    [blnIsAvailable] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCubeTracking] (
    [strViewName] nvarchar(100) NULL,
    [strCubeName] nvarchar(255) NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [intType] tinyint NULL
)
GO

CREATE TABLE [dbo].[tblAccountF] (
    [intGLNumber] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[tblAccountsDeptB] (
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [decPeriod1] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblAccountsDeptBLY] (
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [decPeriod1] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblAccountsDeptHist] (
    [decOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [uidYearID] uniqueidentifier NULL,
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [strAcctDept] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblAccountsDeptLY] (
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [decOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [strAcctDept] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblAccountSets] (
    [strAcctSet] nvarchar(100) NULL,
    [intGLAsset] nvarchar(50) NULL,
    [strDesc] nvarchar(255) NULL,
    [blnInactive] bit NULL DEFAULT 0,
    [blnService] bit NULL DEFAULT 0,
    [blnBuyout] bit NULL DEFAULT 0,
    [intGLRevenue] nvarchar(50) NULL,
    [intGLExpCOGS] nvarchar(50) NULL,
    [intGLVariance] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[tblAccountsHist2] (
    [decOpenBalance] decimal(19,4) NULL DEFAULT 0,
    [intAccClass] int NULL,
    [intAccType] int NULL,
    [intGLNumber] nvarchar(50) NULL,
    [uidYearID] uniqueidentifier NULL
)
GO

CREATE TABLE [dbo].[tblAccountType] (
    [strAcctType] nvarchar(100) NULL,
    [intAcctTypeID] int NULL
)
GO

CREATE TABLE [dbo].[tblAcctBudgetsLY] (
    [intGLNumber] nvarchar(50) NULL,
    [decPeriod1] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblApprovalsDocLimit] (
    [intApproverGroupId] int NULL,
    [strUserName] nvarchar(255) NULL,
    [intApproverType] int NULL,
    [DocLimitIncl] nvarchar(100) NULL,
    [strPreferredNotification] nvarchar(100) NULL,
    [PreferredNotification] nvarchar(100) NULL,
    [priorityLevel] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblApprovalsNotifications] (
    [col1] nvarchar(255) NULL,
    [col2] nvarchar(255) NULL,
    [col3] nvarchar(255) NULL,
    [col4] nvarchar(255) NULL,
    [intApproverType] int NULL,
    [intNotificationType] int NULL
)
GO

CREATE TABLE [dbo].[tblApproversVendEmpLimits] (
    [strVendorEmpName] nvarchar(255) NULL,
    [intApproverType] int NULL,
    [strVendorName] nvarchar(255) NULL,
    [MonthlyDeptLimitIncl] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblAuthorizeReasons] (
    [strAuthReasonCode] nvarchar(100) NULL,
    [strAuthReasonDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblAutoComplete] (
    [intField] int NULL,
    [strValue] nvarchar(100) NULL,
    [intModule] int NULL
)
GO

CREATE TABLE [dbo].[tblBankManagerAllocations] (
    [strBMDocID] nvarchar(100) NULL,
    [lngAllocationID] nvarchar(100) NULL,
    [lngBatchDTLineNo] nvarchar(100) NULL,
    [strCuVe] nvarchar(100) NULL,
    [decReceiptAmount] nvarchar(100) NULL,
    [dteDate] nvarchar(100) NULL,
    [decVarianceHome] nvarchar(100) NULL,
    [decActualPrepayAmountHome] nvarchar(100) NULL,
    [decAcutalAPAmountHome] nvarchar(100) NULL,
    [intCustTransID] nvarchar(100) NULL,
    [decDiscountAvailable] nvarchar(100) NULL,
    [decDiscountAvailableHome] nvarchar(100) NULL,
    [decDiscountTaken] nvarchar(100) NULL,
    [decDiscountTakenHome] nvarchar(100) NULL,
    [intCustTransType] nvarchar(100) NULL,
    [decDueAmountExcl] nvarchar(100) NULL,
    [decDueAmountIncl] nvarchar(100) NULL,
    [decDueAmountHomeIncl] nvarchar(100) NULL,
    [decOriginalAmountIncl] nvarchar(100) NULL,
    [decOriginalAmountHomeIncl] nvarchar(100) NULL,
    [decOriginalAmount] nvarchar(100) NULL,
    [decOriginalAmountExcl] nvarchar(100) NULL,
    [decTax] nvarchar(100) NULL,
    [strOrderNumber] nvarchar(100) NULL,
    [strDocumentNumber] nvarchar(100) NULL,
    [strJournalNumber] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [decReceiptsAmount] nvarchar(100) NULL,
    [decWithholdingTax] nvarchar(100) NULL,
    [decPaymentAmtExcl] nvarchar(100) NULL,
    [strParentCuVe] nvarchar(100) NULL,
    [strVendCustType] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblBankManagerBatch] (
    [strBMDocID] nvarchar(100) NULL,
    [intGLNumber] nvarchar(50) NULL,
    [strCurrency] nvarchar(100) NULL,
    [dteDate] datetime NULL,
    [strComment] nvarchar(max) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblBankManagerBatchDT] (
    [lngJourID] bigint NULL,
    [strCuVeGeInID] nvarchar(100) NULL,
    [intLineNo] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [decLineTotInc] nvarchar(100) NULL,
    [strBMDocID] nvarchar(100) NULL,
    [strAccountType] nvarchar(100) NULL,
    [bitIsForeign] nvarchar(100) NULL,
    [bitPosted] nvarchar(100) NULL,
    [strDocumentType] nvarchar(100) NULL,
    [intDept] nvarchar(100) NULL,
    [strLineComment] nvarchar(max) NULL,
    [strLineReference] nvarchar(100) NULL,
    [lngGroupId] nvarchar(100) NULL,
    [strSource] nvarchar(100) NULL,
    [decDebits] nvarchar(100) NULL,
    [decCredits] nvarchar(100) NULL,
    [decLineTotExc] nvarchar(100) NULL,
    [decLineTaxAmt] nvarchar(100) NULL,
    [strTaxCode] nvarchar(100) NULL,
    [imgTaxObj] varbinary(max) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] nvarchar(100) NULL,
    [decDebitsF] nvarchar(100) NULL,
    [decCreditsF] nvarchar(100) NULL,
    [decLineTotExcF] nvarchar(100) NULL,
    [decLineTaxAmtF] nvarchar(100) NULL,
    [decLineTotIncF] nvarchar(100) NULL,
    [strJEDocID] nvarchar(100) NULL,
    [bitIsWHT] bit NULL DEFAULT 0,
    [decLineWHTTaxCode] decimal(19,4) NULL DEFAULT 0,
    [decLineWHTPerc] decimal(19,4) NULL DEFAULT 0,
    [decLineWHTAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineWHTAmtF] decimal(19,4) NULL DEFAULT 0,
    [bitIsWHTManualAmt] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblBankManagerBatchDT_1] (
    [strBMDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblBankManagerBatchDT_2] (
    [strBMDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [dteJournalDate] datetime NULL,
    [strDocumentType] nvarchar(100) NULL,
    [strAccountType] nvarchar(100) NULL,
    [strCuVeGeInID] nvarchar(100) NULL,
    [intDept] int NULL,
    [strLineComment] nvarchar(max) NULL,
    [strLineReference] nvarchar(100) NULL,
    [lngGroupId] bigint NULL,
    [strSource] nvarchar(100) NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL,
    [imgTaxObj] varbinary(max) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decDebitsF] decimal(19,4) NULL DEFAULT 0,
    [decCreditsF] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExcF] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmtF] decimal(19,4) NULL DEFAULT 0,
    [decLineTotIncF] decimal(19,4) NULL DEFAULT 0,
    [bitPosted] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblBankManagerBatchDT_3] (
    [strBMDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [dteJournalDate] datetime NULL,
    [strDocumentType] nvarchar(100) NULL,
    [strAccountType] nvarchar(100) NULL,
    [strCuVeGeInID] nvarchar(100) NULL,
    [intDept] int NULL,
    [strLineComment] nvarchar(max) NULL,
    [strLineReference] nvarchar(100) NULL,
    [lngGroupId] bigint NULL,
    [strSource] nvarchar(100) NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL,
    [imgTaxObj] varbinary(max) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decDebitsF] decimal(19,4) NULL DEFAULT 0,
    [decCreditsF] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExcF] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmtF] decimal(19,4) NULL DEFAULT 0,
    [decLineTotIncF] decimal(19,4) NULL DEFAULT 0,
    [bitPosted] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblBankManagerBatchDTPrj] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strBMDocID] nvarchar(100) NULL,
    CONSTRAINT [PK_tblBankManagerBatchDTPrj] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblBankManagerImports] (
    [dteDate] datetime NULL,
    [lngImportedID] bigint NULL,
    [strUserName] nvarchar(255) NULL,
    [strStatementDescription] nvarchar(255) NULL,
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strDocumentType] nvarchar(100) NULL,
    [strAccountType] nvarchar(100) NULL,
    [strCustName] nvarchar(255) NULL,
    [strVendName] nvarchar(255) NULL,
    [intGLNumber] nvarchar(50) NULL,
    [strComment] nvarchar(max) NULL,
    [strTaxCode] nvarchar(100) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [strMappingName] nvarchar(255) NULL,
    [lngGroupId] bigint NULL,
    CONSTRAINT [PK_tblBankManagerImports] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblBankManagerMappings] (
    [strMappingNameI] nvarchar(255) NULL,
    [strDocumentTypeI] nvarchar(100) NULL,
    [strAccountTypeI] nvarchar(100) NULL,
    [strCustNameI] nvarchar(255) NULL,
    [strVendNameI] nvarchar(255) NULL,
    [intGLNumberI] nvarchar(50) NULL,
    [strCommentI] nvarchar(max) NULL,
    [strTaxCodeI] nvarchar(100) NULL,
    [lngPriorityI] bigint NULL,
    [bitImportComment] bit NULL DEFAULT 0,
    [strMappingName] nvarchar(255) NULL,
    [strDocumentType] nvarchar(100) NULL,
    [strAccountType] nvarchar(100) NULL,
    [strCustName] nvarchar(255) NULL,
    [strVendName] nvarchar(255) NULL,
    [intGLNumber] nvarchar(50) NULL,
    [strTaxCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblBankRecTrans] (
    [strSource] nvarchar(100) NULL,
    [lngJourID] bigint NULL,
    [intLineNum] int NULL,
    [dteJourDate] datetime NULL
)
GO

CREATE TABLE [dbo].[tblBuyers] (
    [strBuyerName] nvarchar(255) NULL,
    [strStreet1] nvarchar(100) NULL,
    [strStreet2] nvarchar(100) NULL,
    [strCity] nvarchar(100) NULL,
    [strProvince] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strPhone] nvarchar(100) NULL,
    [strCellPhone] nvarchar(100) NULL,
    [strFax] nvarchar(100) NULL,
    [strEmail] nvarchar(255) NULL,
    [decYTDSales] decimal(19,4) NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0,
    [col13] nvarchar(255) NULL,
    [dteSince] datetime NULL,
    [strNotes] nvarchar(max) NULL,
    [col16] nvarchar(255) NULL,
    [strCountry] nvarchar(100) NULL,
    [strCountryCode] nvarchar(100) NULL,
    [strFacebook] nvarchar(100) NULL,
    [strLinkedIn] nvarchar(100) NULL,
    [strSkype] nvarchar(100) NULL,
    [imgPicture] varbinary(max) NULL,
    [decYTDPurchases] decimal(19,4) NULL DEFAULT 0,
    [dteUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblBuyersF] (
    [strBuyerName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblCenterAccts] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [uidCenterID] uniqueidentifier NULL,
    CONSTRAINT [PK_tblCenterAccts] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblCenterEnt] (
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [lngJourID] bigint NULL,
    [intLineNum] int NULL,
    [uidCenterID] uniqueidentifier NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [strComment] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblCenterEntLY] (
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [lngJourID] bigint NULL,
    [intLineNum] int NULL,
    [uidCenterID] uniqueidentifier NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [strComment] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblCenters] (
    [strLvl1] nvarchar(100) NULL,
    [strLvl2] nvarchar(100) NULL,
    [strLvl3] nvarchar(100) NULL,
    [strLvl4] nvarchar(100) NULL,
    [strLvl5] nvarchar(100) NULL,
    [uidCenterID] uniqueidentifier NULL,
    [decPeriod1R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod1E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12E] decimal(19,4) NULL DEFAULT 0,
    [bitBudgetR] bit NULL DEFAULT 0,
    [bitBudgetE] bit NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCentersLY] (
    [decPeriod1R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12R] decimal(19,4) NULL DEFAULT 0,
    [decPeriod1E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11E] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12E] decimal(19,4) NULL DEFAULT 0,
    [bitBudgetR] bit NULL DEFAULT 0,
    [bitBudgetE] bit NULL DEFAULT 0,
    [uidCenterID] uniqueidentifier NULL,
    [strLvl1] nvarchar(100) NULL,
    [strLvl2] nvarchar(100) NULL,
    [strLvl3] nvarchar(100) NULL,
    [strLvl4] nvarchar(100) NULL,
    [strLvl5] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCentersT] (
    [strTemplate] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCentersTDT] (
    [strTemplate] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblCNApprovalsUserTracking] (
    [intGroupId] int NULL,
    [strUserName] nvarchar(255) NULL,
    [intApprovalStatus] int NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [rowUpdated] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblCNApprovalTracking] (
    [strCreditReqDocID] nvarchar(100) NULL,
    [col2] nvarchar(255) NULL,
    [decDocTotalIncl] decimal(19,4) NULL DEFAULT 0,
    [strDocCreatorUsername] nvarchar(100) NULL,
    [strApproverUsername] nvarchar(100) NULL,
    [dteDocCreationDate] datetime NULL,
    [dteDateofApproval] datetime NULL,
    [strDeclineReasonCodeText] nvarchar(255) NULL,
    [blnShowStatus] bit NULL DEFAULT 0,
    [strNewCNDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblCompanyLoc] (
    [strLocName] nvarchar(255) NULL,
    [strStreet1] nvarchar(100) NULL,
    [strStreet2] nvarchar(100) NULL,
    [strCity] nvarchar(100) NULL,
    [strProvince] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strCountry] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblContainers] (
    [strCntDocID] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [dteRequired] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strCustName] nvarchar(255) NULL,
    [strSoldTo] nvarchar(100) NULL,
    [strShipTo] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [strType] nvarchar(100) NULL,
    [bitHistoryTrans] bit NULL DEFAULT 0,
    [strNotes] nvarchar(max) NULL,
    [strTrackingNo] nvarchar(100) NULL,
    [strWayBillNo] nvarchar(100) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0,
    [decTotalValue] decimal(19,4) NULL DEFAULT 0,
    [decVolW] decimal(19,4) NULL DEFAULT 0,
    [decVolH] decimal(19,4) NULL DEFAULT 0,
    [decVolD] decimal(19,4) NULL DEFAULT 0,
    [decCuVol] decimal(19,4) NULL DEFAULT 0,
    [decWeight] decimal(19,4) NULL DEFAULT 0,
    [bitCustMultiple] bit NULL DEFAULT 0,
    [strDelVehicleCode] nvarchar(100) NULL,
    [strDelDriverCode] nvarchar(100) NULL,
    [strDelRouteCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblContainersDT] (
    [strCntDocID] nvarchar(100) NULL,
    [strShpDocID] nvarchar(100) NULL,
    [decTotalValue] decimal(19,4) NULL DEFAULT 0,
    [decVolW] decimal(19,4) NULL DEFAULT 0,
    [decVolH] decimal(19,4) NULL DEFAULT 0,
    [decVolD] decimal(19,4) NULL DEFAULT 0,
    [decCuVol] decimal(19,4) NULL DEFAULT 0,
    [decWeight] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblContractBill] (
    [strContDocID] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strCustName] nvarchar(255) NULL,
    [strContractTo] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [decSubTotal] decimal(19,4) NULL DEFAULT 0,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [strNotes] nvarchar(max) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL,
    [strAddInfo] nvarchar(max) NULL,
    [strCurrency] nvarchar(100) NULL,
    [strTerm] nvarchar(100) NULL,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [dtpField13] datetime NULL,
    [dtpField14] datetime NULL,
    [strSubFormated] nvarchar(100) NULL,
    [strTotFormatted] nvarchar(100) NULL,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmtF] decimal(19,4) NULL DEFAULT 0,
    [strDiscFormated] nvarchar(100) NULL,
    [strPaidBy] nvarchar(100) NULL,
    [strDelMetCode] nvarchar(100) NULL,
    [strContBillType] nvarchar(100) NULL,
    [blnAllowAnnualIncrease] bit NULL DEFAULT 0,
    [intContractPriceIncrease] int NULL,
    [dtpIncreaseStartDate] datetime NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [strShipTo] nvarchar(100) NULL,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [dtpLastProcessDate] datetime NULL,
    [intRevisionNumber] int NULL,
    [col49] nvarchar(255) NULL,
    [col50] nvarchar(255) NULL,
    [col51] nvarchar(255) NULL,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [strOrdDocID] nvarchar(100) NULL,
    [strVATFormatted] nvarchar(100) NULL,
    [strDiscFormatted] nvarchar(100) NULL,
    [strDelMethodCode] nvarchar(100) NULL,
    [intTotalProcessCount] int NULL,
    [decSubTotalF] decimal(19,4) NULL DEFAULT 0,
    [decVATF] decimal(19,4) NULL DEFAULT 0,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strDepartment] nvarchar(100) NULL,
    [decTotalWeight] decimal(19,4) NULL DEFAULT 0,
    [decTotalVolWeight] decimal(19,4) NULL DEFAULT 0,
    [decDeliveryCost] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblContractBillDT] (
    [strContDocID] nvarchar(100) NULL,
    [intLineNo] nvarchar(100) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [decQty] nvarchar(100) NULL,
    [strUnit] nvarchar(100) NULL,
    [intType] nvarchar(100) NULL,
    [decPrice] nvarchar(100) NULL,
    [decLineTot] nvarchar(100) NULL,
    [decLineTaxAmt] nvarchar(100) NULL,
    [strSalesName] nvarchar(255) NULL,
    [strTaxCode] nvarchar(100) NULL,
    [strCurrency] nvarchar(100) NULL,
    [bitIsForeign] nvarchar(100) NULL,
    [decLineDiscPerc] nvarchar(100) NULL,
    [decLineDiscAmt] nvarchar(100) NULL,
    [decLineDiscAmtF] nvarchar(100) NULL,
    [bitDiscountTax] nvarchar(100) NULL,
    [strContBillType] nvarchar(100) NULL,
    [blnAllowAnnualIncrease] nvarchar(100) NULL,
    [intContractPriceIncrease] nvarchar(100) NULL,
    [col23] nvarchar(255) NULL,
    [dtpSetUpDate] nvarchar(100) NULL,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [intBillingMethod] int NULL,
    [bitDelCost] bit NULL DEFAULT 0,
    [decPriceEaInc] decimal(19,4) NULL DEFAULT 0,
    [decTotIncTaxF] decimal(19,4) NULL DEFAULT 0,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmtF] decimal(19,4) NULL DEFAULT 0,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [strBillingFrequncy] nvarchar(100) NULL,
    [decEaIncTaxF] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblContractInvoiceDocSplitPmt] (
    [strContDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblCreditNoteReasons] (
    [strCNReasonCode] nvarchar(100) NULL,
    [strCNReasonDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblCubes] (
    [strCubeName] nvarchar(255) NULL,
    [bitCustomCube] bit NULL DEFAULT 0,
    [strViewName] nvarchar(255) NULL,
    [strViewDefinition] nvarchar(100) NULL,
    [blnIsAvailable] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCurrencyDict] (
    [strCurrency] nvarchar(100) NULL,
    [strCurrName] nvarchar(255) NULL,
    [strCurrSymbol] nvarchar(100) NULL,
    [bitTrailingSymb] bit NULL DEFAULT 0,
    [strThousSymb] nvarchar(100) NULL,
    [strDecSymb] nvarchar(100) NULL,
    [intDecimals] int NULL,
    [strCentsName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblCust] (
    [strCustName] nvarchar(255) NULL,
    [strCustDesc] nvarchar(255) NULL,
    [strEmailStat] nvarchar(255) NULL,
    [strCustCategory] nvarchar(100) NULL,
    [strPricelist] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblCustomerCat] (
    [col1] nvarchar(255) NULL,
    [strDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitIsHP] bit NULL DEFAULT 0,
    [decISDefDep] decimal(19,4) NULL DEFAULT 0,
    [decISDefIns] decimal(19,4) NULL DEFAULT 0,
    [decISDefFinChrge] decimal(19,4) NULL DEFAULT 0,
    [strInstallSaleFC] nvarchar(100) NULL,
    [strInstallSaleTaxCode] nvarchar(100) NULL,
    [intArrPenalty] int NULL,
    [col11] nvarchar(255) NULL,
    [strCustCategory] nvarchar(100) NULL,
    [decArrPenalty] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCustomerCenter] (
    [strCustName] nvarchar(255) NULL,
    [uidCenterID] uniqueidentifier NULL
)
GO

CREATE TABLE [dbo].[tblCustomerEx] (
    [strCustName] nvarchar(255) NULL,
    [strTaxName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblCustomerExWT] (
    [strCustName] nvarchar(255) NULL,
    [strTaxName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblCustomerF] (
    [strCustName] nvarchar(255) NULL,
    [strFileName] nvarchar(255) NULL,
    [imgFile] varbinary(max) NULL,
    [dteModified] datetime NULL,
    [intType] int NULL,
    [lngSize] bigint NULL,
    [strUserName] nvarchar(100) NULL,
    [bitEnc] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblOfflineCustomerDT] (
    [lngID] bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [strCustomerData] nvarchar(max) NULL,
    [intSyncStatus] int NULL DEFAULT 0,
    [strErrorMessage] nvarchar(max) NULL,
    [dteCreated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblCustomerLoc] (
    [strCustName] nvarchar(255) NULL,
    [strLocName] nvarchar(255) NULL,
    [strStreet1] nvarchar(100) NULL,
    [strStreet2] nvarchar(100) NULL,
    [strCity] nvarchar(100) NULL,
    [strProvince] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strCountry] nvarchar(100) NULL,
    [strDelRouteCode] nvarchar(100) NULL,
    [strCountryCode] nvarchar(100) NULL,
    [strSalesName] nvarchar(255) NULL,
    [strDelRouteMethod] nvarchar(100) NULL,
    [decDistance] decimal(19,4) NULL DEFAULT 0,
    [strNumber] nvarchar(100) NULL,
    [col15] nvarchar(255) NULL,
    [strDelMethodCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblCustomerSales] (
    [strSalesName] nvarchar(255) NULL,
    [strCustName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblCustomersT] (
    [strCustName] nvarchar(255) NULL,
    [col2] nvarchar(255) NULL,
    [col3] nvarchar(255) NULL,
    [col4] nvarchar(255) NULL,
    [col5] nvarchar(255) NULL,
    [col6] nvarchar(255) NULL,
    [col7] nvarchar(255) NULL,
    [col8] nvarchar(255) NULL,
    [col9] nvarchar(255) NULL,
    [col10] nvarchar(255) NULL,
    [col11] nvarchar(255) NULL,
    [col12] nvarchar(255) NULL,
    [col13] nvarchar(255) NULL,
    [decPeriod1] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCustPay] (
    [lngCustPayID] bigint NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [lngJourID] bigint NULL,
    [strCustID] nvarchar(100) NULL,
    [strSource] nvarchar(100) NULL,
    [intBankAcct] int NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [bitReversed] bit NULL DEFAULT 0,
    [bitReversal] bit NULL DEFAULT 0,
    [strComment] nvarchar(max) NULL,
    [intPayBy] int NULL,
    [decDeposit] decimal(19,4) NULL DEFAULT 0,
    [intDept] int NULL,
    [strCurrency] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [decAmountF] decimal(19,4) NULL DEFAULT 0,
    [decDepositF] decimal(19,4) NULL DEFAULT 0,
    [bitFromInvPaymt] bit NULL DEFAULT 0,
    [blnForeignBank] bit NULL DEFAULT 0,
    [decBankExchange] decimal(19,4) NULL DEFAULT 0,
    [strBankCurrency] nvarchar(100) NULL,
    [decBankAmount] decimal(19,4) NULL DEFAULT 0,
    [decBankAmountF] decimal(19,4) NULL DEFAULT 0,
    [col27] nvarchar(255) NULL,
    [col28] nvarchar(255) NULL,
    [col29] nvarchar(255) NULL,
    [col30] nvarchar(255) NULL,
    [strPaidBy] nvarchar(100) NULL,
    [col32] nvarchar(255) NULL,
    [strCustName] nvarchar(255) NULL,
    [strWHTaxCode] nvarchar(100) NULL,
    [decWHPerc] decimal(19,4) NULL DEFAULT 0,
    [decWHAmt] decimal(19,4) NULL DEFAULT 0,
    [decWHAmtF] decimal(19,4) NULL DEFAULT 0,
    [bitPrinted] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCustRpt] (
    [intModule] int NULL,
    [strName] nvarchar(255) NULL,
    [strDesc] nvarchar(255) NULL,
    [strPath] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[tblCustTrans] (
    [lngCustTrID] bigint NULL,
    [strCustID] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strInvDocID] nvarchar(100) NULL,
    [strInvDepNumber] nvarchar(100) NULL,
    [strSoNumber] nvarchar(100) NULL,
    [intTransType] int NULL,
    [decInvAmount] decimal(19,4) NULL DEFAULT 0,
    [decInvAmountF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [bitDocReRated] bit NULL DEFAULT 0,
    [dteReRated] datetime NULL,
    [decReRateCumltveValue] decimal(19,4) NULL DEFAULT 0,
    [bitSettled] bit NULL DEFAULT 0,
    [decDiscAvail] decimal(19,4) NULL DEFAULT 0,
    [decDiscAvailF] decimal(19,4) NULL DEFAULT 0,
    [dteDiscExpires] datetime NULL,
    [dteDueDate] datetime NULL,
    [strJEDocID] nvarchar(100) NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [strCustName] nvarchar(255) NULL,
    [intDocType] tinyint NULL,
    [bitCleared] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblCustTransDT] (
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [lngCustTrID] bigint NULL,
    [bitReversed] bit NULL DEFAULT 0,
    [dteJournalDate] datetime NULL,
    [decAmountF] decimal(19,4) NULL DEFAULT 0,
    [lngCustPayID] bigint NULL,
    [intTransType] int NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decAmtOwingAtTime] decimal(19,4) NULL DEFAULT 0,
    [dteIntDate] datetime NULL,
    [decAmtOwingAtTimeF] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblCustTransDT] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblCycles] (
    [strCycName] nvarchar(255) NULL,
    [strReference] nvarchar(100) NULL,
    [dteLastProcDate] datetime NULL
)
GO

CREATE TABLE [dbo].[tblCyclesC] (
    [strCycName] nvarchar(255) NULL,
    [strCustName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblCyclesI] (
    [strCycName] nvarchar(255) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decPrice] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblDeliveryDrivers] (
    [strDelDriverCode] nvarchar(100) NULL,
    [strDelDriverDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [strField1] nvarchar(255) NULL,
    [strField2] nvarchar(255) NULL,
    [strField3] nvarchar(255) NULL,
    [strField4] nvarchar(255) NULL,
    [strField5] nvarchar(255) NULL,
    [strField6] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblDeliveryDriversF] (
    [strDelDriverCode] nvarchar(100) NULL,
    [strFileName] nvarchar(255) NULL,
    [dteModified] datetime NULL,
    [strType] nvarchar(50) NULL,
    [intSize] int NULL,
    [strUserName] nvarchar(100) NULL,
    [bitEnc] bit NULL DEFAULT 0,
    [imgFile] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[tblDeliveryMethodRateBilling] (
    [intDeliveryMethodRateBilling] int NULL,
    [intDelMethodRateService] int NULL,
    [decFrom] decimal(19,4) NULL DEFAULT 0,
    [decTo] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblDeliveryMethodRatesServices] (
    [strPartNumber] nvarchar(100) NULL,
    [strDelMethodCode] nvarchar(100) NULL,
    [intBillingMethod] int NULL,
    [strTaxCode] nvarchar(100) NULL,
    [decMinCharge] decimal(19,4) NULL DEFAULT 0,
    [intDeliveryRateType] int NULL,
    [intDelMethodRateService] int NULL
)
GO

CREATE TABLE [dbo].[tblDeliveryMethods] (
    [strDelMethodCode] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitDisplay] bit NULL DEFAULT 0,
    [bitEnableEnviron] bit NULL DEFAULT 0,
    [bitSalesInvoice] bit NULL DEFAULT 0,
    [bitSalesOrder] bit NULL DEFAULT 0,
    [strCourierServiceType] nvarchar(100) NULL,
    [strCourierOpt] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [strCourierPrefix] nvarchar(100) NULL,
    [strCourierSenderAccNo] nvarchar(100) NULL,
    [strCourierSenderCompany] nvarchar(255) NULL,
    [strCourierSenderContactPerson] nvarchar(255) NULL,
    [strCourierSenderAdd1] nvarchar(255) NULL,
    [strCourierSenderAdd4] nvarchar(255) NULL,
    [strCourierSenderAdd5] nvarchar(255) NULL,
    [strCourierSenderWorkTel] nvarchar(100) NULL,
    [strCourierSenderWebsite] nvarchar(255) NULL,
    [strCourierStoreCode] nvarchar(100) NULL,
    [bitInvoiceAsWaybill] bit NULL DEFAULT 0,
    [bitShipmentFromInvoice] bit NULL DEFAULT 0,
    [strAddInfo] nvarchar(255) NULL,
    [bitMethod] bit NULL DEFAULT 0,
    [strField1] nvarchar(255) NULL,
    [strField2] nvarchar(255) NULL,
    [strField3] nvarchar(255) NULL,
    [strField4] nvarchar(255) NULL,
    [strField5] nvarchar(255) NULL,
    [strField6] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblDeliveryMethodsF] (
    [strDelMethodCode] nvarchar(100) NULL,
    [strFileName] nvarchar(255) NULL,
    [dteModified] datetime NULL,
    [strType] nvarchar(50) NULL,
    [intSize] int NULL,
    [strUserName] nvarchar(100) NULL,
    [bitEnc] bit NULL DEFAULT 0,
    [imgFile] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[tblDeliveryRoutes] (
    [strDelRouteCode] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [strDelRouteDesc] nvarchar(255) NULL,
    [strField1] nvarchar(255) NULL,
    [strField2] nvarchar(255) NULL,
    [strField3] nvarchar(255) NULL,
    [strField4] nvarchar(255) NULL,
    [strField5] nvarchar(255) NULL,
    [strField6] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblDeliveryRoutesF] (
    [strDelRouteCode] nvarchar(100) NULL,
    [strFileName] nvarchar(255) NULL,
    [dteModified] datetime NULL,
    [strType] nvarchar(50) NULL,
    [intSize] int NULL,
    [strUserName] nvarchar(100) NULL,
    [bitEnc] bit NULL DEFAULT 0,
    [imgFile] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[tblDeliveryVehicles] (
    [strDelVehicleCode] nvarchar(100) NULL,
    [strDelVehicleDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [strField1] nvarchar(255) NULL,
    [strField2] nvarchar(255) NULL,
    [strField3] nvarchar(255) NULL,
    [strField4] nvarchar(255) NULL,
    [strField5] nvarchar(255) NULL,
    [strField6] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblDeliveryVehiclesF] (
    [strDelVehicleCode] nvarchar(100) NULL,
    [strFileName] nvarchar(255) NULL,
    [dteModified] datetime NULL,
    [strType] nvarchar(50) NULL,
    [intSize] int NULL,
    [strUserName] nvarchar(100) NULL,
    [bitEnc] bit NULL DEFAULT 0,
    [imgFile] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[tblDeposits] (
    [strDepDocID] nvarchar(100) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [dteJournalDate] datetime NULL,
    [strComment] nvarchar(max) NULL,
    [intGLNumber] nvarchar(50) NULL,
    [decAmountF] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [decCashTotal] decimal(19,4) NULL DEFAULT 0,
    [decCheqTotal] decimal(19,4) NULL DEFAULT 0,
    [lngJourID] bigint NULL,
    [intDept] int NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblDepositsA] (
    [intGLNumber] nvarchar(50) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [intDept] int NULL,
    [strDepDocID] nvarchar(100) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblDepositsCA] (
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strDepDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblDepositsCK] (
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strDepDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblDepositSlipsD] (
    [decDemon] decimal(19,4) NULL DEFAULT 0,
    [txtDenomName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblDepreciationHistoryTracking] (
    [dteEditedDateTime] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strAssetCode] nvarchar(100) NULL,
    [dteDepreciationDate] datetime NULL,
    [decOtherValue1_OldValue] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue1_NewValue] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue2_OldValue] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue2_NewValue] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue3_OldValue] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue3_NewValue] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue4_OldValue] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue4_NewValue] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue5_OldValue] decimal(19,4) NULL DEFAULT 0,
    [decOtherValue5_NewValue] decimal(19,4) NULL DEFAULT 0,
    [intType] tinyint NULL
)
GO

CREATE TABLE [dbo].[tblDiscountMatrix] (
    [decDiscount] decimal(19,4) NULL DEFAULT 0,
    [strCustCategory] nvarchar(100) NULL,
    [strInvCategory] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblEFDRegisterConfigKenya] (
    [intKenyaConfigurationType] int NULL
)
GO

CREATE TABLE [dbo].[tblEFDRegisterSettings] (
    [bitZambiaCustomerVATRequired] bit NULL DEFAULT 0,
    [intZambiaCustomerVATLength] int NULL
)
GO

CREATE TABLE [dbo].[tblEmpFingerprints] (
    [strEmpNumber] nvarchar(100) NULL,
    [imgData] varbinary(max) NULL,
    [bitDefaultImage] bit NULL DEFAULT 0,
    [dteRowUpdated] datetime NULL,
    [imgTemplateData1] varbinary(max) NULL,
    [imgTemplateData2] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[tblEmployeeCenter] (
    [strEmpNumber] nvarchar(100) NULL,
    [uidCenterID] uniqueidentifier NULL
)
GO

CREATE TABLE [dbo].[tblEmployees] (
    [strEmpNumber] nvarchar(100) NULL,
    [strEmpName] nvarchar(255) NULL,
    [strTitle] nvarchar(100) NULL,
    [strSurname] nvarchar(100) NULL,
    [strTagNo] nvarchar(100) NULL,
    [strTelNo] nvarchar(100) NULL,
    [strEmail] nvarchar(255) NULL,
    [intDeptID] int NULL,
    [strDefaultApprover] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [col11] nvarchar(255) NULL,
    [dteSince] datetime NULL,
    [col13] nvarchar(255) NULL,
    [dteInactiveDate] datetime NULL,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [strCustNumber] nvarchar(100) NULL,
    [imgEmpPhoto] varbinary(max) NULL,
    [lngProfileId] bigint NULL,
    [dteBudgetDate] datetime NULL,
    [bitNonBudgetRefNo] bit NULL DEFAULT 0,
    [strPinNo] nvarchar(100) NULL,
    [intDept] int NULL,
    [dteLastUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblEmpMaterialIssueProfile] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [strName] nvarchar(255) NULL,
    [strDescription] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblEmpMaterialIssueProfile] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblEnquiryCols] (
    [strUserName] nvarchar(255) NULL,
    [intType] tinyint NULL,
    [strValues] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblFiles] (
    [strFileName] nvarchar(255) NULL,
    [dteModified] datetime NULL,
    [strType] nvarchar(100) NULL,
    [intSize] int NULL,
    [strUserName] nvarchar(255) NULL,
    [bitEnc] bit NULL DEFAULT 0,
    [imgFile] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[tblForms] (
    [strPO] nvarchar(100) NULL,
    [strPI] nvarchar(100) NULL,
    [strQu] nvarchar(100) NULL,
    [strSO] nvarchar(100) NULL,
    [strIN] nvarchar(100) NULL,
    [strDN] nvarchar(100) NULL,
    [strST] nvarchar(100) NULL,
    [strRC] nvarchar(100) NULL,
    [strRM] nvarchar(100) NULL,
    [col10] nvarchar(255) NULL,
    [col11] nvarchar(255) NULL,
    [col12] nvarchar(255) NULL,
    [col13] nvarchar(255) NULL,
    [col14] nvarchar(255) NULL,
    [col15] nvarchar(255) NULL,
    [col16] nvarchar(255) NULL,
    [col17] nvarchar(255) NULL,
    [col18] nvarchar(255) NULL,
    [col19] nvarchar(255) NULL,
    [col20] nvarchar(255) NULL,
    [col21] nvarchar(255) NULL,
    [col22] nvarchar(255) NULL,
    [strGR] nvarchar(100) NULL,
    [strLBL] nvarchar(100) NULL,
    [strTK] nvarchar(100) NULL,
    [strSP] nvarchar(100) NULL,
    [strSH] nvarchar(100) NULL,
    [strMS] nvarchar(100) NULL,
    [strSHLBL] nvarchar(100) NULL,
    [strMSLBL] nvarchar(100) NULL,
    [strColFrm1] nvarchar(100) NULL,
    [strColFrm2] nvarchar(100) NULL,
    [strColFrm3] nvarchar(100) NULL,
    [strQs2] nvarchar(100) NULL,
    [strQs3] nvarchar(100) NULL,
    [strQs4] nvarchar(100) NULL,
    [strQs5] nvarchar(100) NULL,
    [strCR] nvarchar(100) NULL,
    [strInvPL] nvarchar(100) NULL,
    [strRMApproved] nvarchar(100) NULL,
    [col41] nvarchar(255) NULL,
    [col42] nvarchar(255) NULL,
    [col43] nvarchar(255) NULL,
    [col44] nvarchar(255) NULL,
    [col45] nvarchar(255) NULL,
    [col46] nvarchar(255) NULL,
    [col47] nvarchar(255) NULL,
    [col48] nvarchar(255) NULL,
    [col49] nvarchar(255) NULL,
    [col50] nvarchar(255) NULL,
    [col51] nvarchar(255) NULL,
    [col52] nvarchar(255) NULL,
    [col53] nvarchar(255) NULL,
    [col54] nvarchar(255) NULL,
    [col55] nvarchar(255) NULL,
    [col56] nvarchar(255) NULL,
    [col57] nvarchar(255) NULL,
    [col58] nvarchar(255) NULL,
    [col59] nvarchar(255) NULL,
    [bitShowTotalsOnDocTK] bit NULL DEFAULT 0,
    [bitShowTotalsOnDocSP] bit NULL DEFAULT 0,
    [strRFQ] nvarchar(100) NULL,
    [strInvADJ] nvarchar(100) NULL,
    [strInvTRF] nvarchar(100) NULL,
    [strVoucher] nvarchar(100) NULL,
    [strDA] nvarchar(100) NULL,
    [col67] nvarchar(255) NULL,
    [strRecMsgOverdueInvoices] nvarchar(100) NULL,
    [strManJob] nvarchar(100) NULL,
    [strManWIP] nvarchar(100) NULL,
    [strInvWO] nvarchar(100) NULL,
    [strInvIntReq] nvarchar(100) NULL,
    [strInvIssReq] nvarchar(100) NULL,
    [strHP] nvarchar(100) NULL,
    [strOSOS] nvarchar(100) NULL,
    [strRecMsgOSOS] nvarchar(100) NULL,
    [strHPCS] nvarchar(100) NULL,
    [col78] nvarchar(255) NULL,
    [col79] nvarchar(255) NULL,
    [col80] nvarchar(255) NULL,
    [col81] nvarchar(255) NULL,
    [col82] nvarchar(255) NULL,
    [col83] nvarchar(255) NULL,
    [col84] nvarchar(255) NULL,
    [col85] nvarchar(255) NULL,
    [strInvBT] nvarchar(100) NULL,
    [strInvBTO] nvarchar(100) NULL,
    [strInvBTR] nvarchar(100) NULL,
    [bitGlobal] bit NULL DEFAULT 0,
    [strMachine] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblFormsDocs] (
    [strForm] nvarchar(100) NULL,
    [strName] nvarchar(255) NULL,
    [intType] tinyint NULL,
    [strMachine] nvarchar(100) NULL,
    [bitGlobal] bit NULL DEFAULT 0,
    [strPrinter] nvarchar(100) NULL,
    [bitDocDefault] bit NULL DEFAULT 0,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblFormsDocs] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblFormsLabelDocs] (
    [bitGlobal] bit NULL DEFAULT 0,
    [strMachine] nvarchar(100) NULL,
    [strName] nvarchar(255) NULL,
    [strForm] nvarchar(255) NULL,
    [strPrinter] nvarchar(255) NULL,
    [bitDocDefault] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblFormsP] (
    [strPO] nvarchar(100) NULL,
    [strPI] nvarchar(100) NULL,
    [strQu] nvarchar(100) NULL,
    [strSO] nvarchar(100) NULL,
    [strIN] nvarchar(100) NULL,
    [strDN] nvarchar(100) NULL,
    [strST] nvarchar(100) NULL,
    [strRC] nvarchar(100) NULL,
    [strRM] nvarchar(100) NULL,
    [col10] nvarchar(255) NULL,
    [col11] nvarchar(255) NULL,
    [col12] nvarchar(255) NULL,
    [col13] nvarchar(255) NULL,
    [col14] nvarchar(255) NULL,
    [col15] nvarchar(255) NULL,
    [strMachine] nvarchar(100) NULL,
    [col17] nvarchar(255) NULL,
    [col18] nvarchar(255) NULL,
    [col19] nvarchar(255) NULL,
    [strGR] nvarchar(100) NULL,
    [strLBL] nvarchar(100) NULL,
    [strTK] nvarchar(100) NULL,
    [strSP] nvarchar(100) NULL,
    [strSH] nvarchar(100) NULL,
    [strMS] nvarchar(100) NULL,
    [strSHLBL] nvarchar(100) NULL,
    [strMSLBL] nvarchar(100) NULL,
    [strColFrm1] nvarchar(100) NULL,
    [strColFrm2] nvarchar(100) NULL,
    [strColFrm3] nvarchar(100) NULL,
    [strQs2] nvarchar(100) NULL,
    [strQs3] nvarchar(100) NULL,
    [strQs4] nvarchar(100) NULL,
    [strQs5] nvarchar(100) NULL,
    [strCR] nvarchar(100) NULL,
    [strInvPL] nvarchar(100) NULL,
    [strRMApproved] nvarchar(100) NULL,
    [strRFQ] nvarchar(100) NULL,
    [strInvADJ] nvarchar(100) NULL,
    [strInvTRF] nvarchar(100) NULL,
    [strVoucher] nvarchar(100) NULL,
    [strDA] nvarchar(100) NULL,
    [strManJob] nvarchar(100) NULL,
    [strManWIP] nvarchar(100) NULL,
    [strInvWO] nvarchar(100) NULL,
    [strInvIntReq] nvarchar(100) NULL,
    [strInvIssReq] nvarchar(100) NULL,
    [strHP] nvarchar(100) NULL,
    [col49] nvarchar(255) NULL,
    [col50] nvarchar(255) NULL,
    [col51] nvarchar(255) NULL,
    [col52] nvarchar(255) NULL,
    [col53] nvarchar(255) NULL,
    [col54] nvarchar(255) NULL,
    [col55] nvarchar(255) NULL,
    [col56] nvarchar(255) NULL,
    [col57] nvarchar(255) NULL,
    [col58] nvarchar(255) NULL,
    [strInvBT] nvarchar(100) NULL,
    [strInvBTO] nvarchar(100) NULL,
    [strInvBTR] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblFormsPTBL] (
    [strMachine] nvarchar(100) NULL,
    [strUser] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL,
    [bitUseDefault] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblGLApprovalsUserTracking] (
    [strUserName] nvarchar(255) NULL,
    [intGroupId] int NULL,
    [strOrdGLDocID] nvarchar(100) NULL,
    [intApprovalStatus] int NULL,
    [rowUpdated] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblGLApprovalTracking] (
    [strGLDocID] nvarchar(100) NULL,
    [strNewGLDocID] nvarchar(100) NULL,
    [strApproverUsername] nvarchar(100) NULL,
    [blnShowStatus] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblIntBillTracking] (
    [strCustName] nvarchar(255) NULL,
    [strTaxCode] nvarchar(100) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strUserName] nvarchar(255) NULL,
    [lngIntBillTrackID] bigint NULL,
    [dteIntRunDate] datetime NULL,
    [decIntSubTotal] decimal(19,4) NULL DEFAULT 0,
    [decIntVAT] decimal(19,4) NULL DEFAULT 0,
    [decIntTotal] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblIntBillTrackingDT] (
    [strDocNumber] nvarchar(100) NULL,
    [dteIntFromDate] datetime NULL,
    [decDocAmount] decimal(19,4) NULL DEFAULT 0,
    [intIntDays] int NULL,
    [decIntAmtExcl] decimal(19,4) NULL DEFAULT 0,
    [decIntAmtTax] decimal(19,4) NULL DEFAULT 0,
    [decIntAmtIncl] decimal(19,4) NULL DEFAULT 0,
    [lngIntBillTrackID] bigint NULL
)
GO

CREATE TABLE [dbo].[tblInvAdjDoc] (
    [strAdjDocID] nvarchar(100) NULL,
    [intAdjDocID] int NULL,
    [lngInvTrackID] bigint NULL,
    [lngJourID] bigint NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strLocName] nvarchar(255) NULL,
    [strComment] nvarchar(max) NULL,
    [intAccount] nvarchar(100) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [intDept] int NULL,
    [strFileName] nvarchar(255) NULL,
    [bitRevaluation] bit NULL DEFAULT 0,
    [bitStockCount] bit NULL DEFAULT 0,
    [bitActual] bit NULL DEFAULT 0,
    [bitSetQtyZero] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvAdjDocDT] (
    [strAdjDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decUnitCost] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [lngBinId] bigint NULL,
    [decOnHand] decimal(19,4) NULL DEFAULT 0,
    [decValue] decimal(19,4) NULL DEFAULT 0,
    [decNewValue] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvAdjDocDTPrj] (
    [strAdjDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvAdjDocDTSerial] (
    [strAdjDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [intSerialLotType] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [lngBinId] bigint NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblInvAdjDocDTSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblInvAsmDoc] (
    [intAccount] nvarchar(100) NULL,
    [strAsmDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [strComment] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblInvAsmDocDT] (
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [strAsmDocID] nvarchar(100) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [bitComponents] bit NULL DEFAULT 0,
    [decUnitCost] decimal(19,4) NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    [decReqQty] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [intDocId] int NULL
)
GO

CREATE TABLE [dbo].[tblInvAsmDocDTSerial] (
    [strAsmDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngBinID] bigint NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [bitComponents] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvBOM] (
    [strLocName] nvarchar(255) NULL,
    [intQtyToUse] decimal(19,4) NULL DEFAULT 0,
    [strPartNumber] nvarchar(100) NULL,
    [strPartItemNumber] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvContainers] (
    [strPartNumber] nvarchar(100) NULL,
    [strPartItemNumber] nvarchar(100) NULL,
    [decQuantity] decimal(19,4) NULL DEFAULT 0,
    [bitRoundUp] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvCustomer] (
    [strPartNumber] nvarchar(100) NULL,
    [strCustName] nvarchar(255) NULL,
    [strItemCode] nvarchar(100) NULL,
    [strItemDesc] nvarchar(255) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblInvCustomer] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblInvDescription] (
    [strDescription] nvarchar(255) NULL,
    [intOrder] int NULL
)
GO

CREATE TABLE [dbo].[tblInvDescriptionAutoComplete] (
    [strValue] nvarchar(100) NULL,
    [strDescription] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblInvDescriptionList] (
    [strPartNumber] nvarchar(100) NULL,
    [strDescription] nvarchar(255) NULL,
    [strDescriptionValue] nvarchar(255) NULL,
    [intDescriptionOrder] int NULL
)
GO

CREATE TABLE [dbo].[tblInvEx] (
    [strTaxName] nvarchar(255) NULL,
    [strPartNumber] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvF] (
    [strFileName] nvarchar(255) NULL,
    [imgFile] varbinary(max) NULL,
    [bitEnc] bit NULL DEFAULT 0,
    [strPartNumber] nvarchar(100) NULL,
    [intAttachOn] int NULL,
    [dteModified] datetime NULL,
    [strType] nvarchar(100) NULL,
    [intSize] int NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblInvGroupSubCat] (
    [strParentCategory] nvarchar(100) NULL,
    [strParentSubCategory] nvarchar(100) NULL,
    [strCategory] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [strCatDesc] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblInvImg] (
    [Image_ID] int IDENTITY(1,1) NOT NULL,
    [strPartNumber] nvarchar(100) NULL,
    [bitDefaultImage] bit NULL DEFAULT 0,
    [imgData] varbinary(max) NULL
)
GO

CREATE TABLE [dbo].[tblInvIntReqDoc] (
    [strInvIssReqDocID] nvarchar(100) NULL,
    [strInvIntReqDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [bitCleared] bit NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    [intAccount] nvarchar(100) NULL,
    [strUserName] nvarchar(255) NULL,
    [strEmpNumber] nvarchar(100) NULL,
    [intDept] int NULL,
    [intIntReqDocID] int NULL,
    [strComment] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblInvIntReqDoc_IRApprovals] (
    [strInvIntReqDocID] nvarchar(100) NULL,
    [strSelectedApproverUserName] nvarchar(255) NULL,
    [col3] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblInvIntReqDocDT] (
    [strPartNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decUnitCost] decimal(19,4) NULL DEFAULT 0,
    [strInvIntReqDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [strEmpNumber] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvIntReqDocDTPrj] (
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL,
    [strInvIntReqDocID] nvarchar(100) NULL,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblInvIssReqDoc] (
    [dteJournalDate] datetime NULL,
    [strInvIssReqDocID] nvarchar(100) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [strComment] nvarchar(max) NULL,
    [strEmpNumber] nvarchar(100) NULL,
    [bitCleared] bit NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    [intAccount] nvarchar(100) NULL,
    [strUserName] nvarchar(255) NULL,
    [lngInvTrackID] bigint NULL,
    [intDept] int NULL,
    [lngJourID] bigint NULL,
    [intInvIssReqDocID] int NULL
)
GO

CREATE TABLE [dbo].[tblInvIssReqDocDT] (
    [strPartNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [strInvIssReqDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [decUnitCost] decimal(19,4) NULL DEFAULT 0,
    [decReqQty] decimal(19,4) NULL DEFAULT 0,
    [strNonBudgetRefNo] nvarchar(100) NULL,
    [strEmpNumber] nvarchar(100) NULL,
    [decBudgetQty] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvIssReqDocDTPrj] (
    [strInvIssReqDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvIssReqDocDTSerial] (
    [intSerialLotType] int NULL,
    [lngBinId] bigint NULL,
    [strInvIssReqDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblInvIssReqDocDTSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblInvItemTax] (
    [bitOverrideTax] bit NULL DEFAULT 0,
    [bitUseMTV] bit NULL DEFAULT 0,
    [strPartNumber] nvarchar(100) NULL,
    [strKenyaItemTaxCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvLoc] (
    [strLocName] nvarchar(255) NULL,
    [intType] tinyint NULL,
    [bitVendReceive] bit NULL DEFAULT 0,
    [strDesc] nvarchar(255) NULL,
    [bitDefault] bit NULL DEFAULT 0,
    [bitVendReturn] bit NULL DEFAULT 0,
    [bitCustReturn] bit NULL DEFAULT 0,
    [bitCustSale] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvLocSec] (
    [strLocName] nvarchar(255) NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblInvLotExt] (
    [strPartNumber] nvarchar(100) NULL,
    [strLotNumber] nvarchar(100) NULL,
    [strLocName] nvarchar(255) NULL,
    [col4] nvarchar(255) NULL,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL,
    [dteUpdatedDate] datetime NULL,
    [lngBinId] bigint NULL,
    [col9] nvarchar(255) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [dteRowUpdated] datetime NULL,
    [strBinCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvoiceDoc] (
    [strInvDocID] nvarchar(100) NULL,
    [lngInvTrackID] bigint NULL,
    [lngJourID] bigint NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [dteRequired] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strCustName] nvarchar(255) NULL,
    [strSoldTo] nvarchar(100) NULL,
    [strShipTo] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [decSubTotal] decimal(19,4) NULL DEFAULT 0,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [bitFromSO] bit NULL DEFAULT 0,
    [strOrdDocID] nvarchar(100) NULL,
    [bitHistoryTrans] bit NULL DEFAULT 0,
    [strNotes] nvarchar(max) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0,
    [intPaidBy] int NULL,
    [intAccount] nvarchar(100) NULL,
    [strSalesName] nvarchar(255) NULL,
    [strAddInfo] nvarchar(max) NULL,
    [bitReserved] bit NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decSubTotalF] decimal(19,4) NULL DEFAULT 0,
    [decVATF] decimal(19,4) NULL DEFAULT 0,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strTerm] nvarchar(100) NULL,
    [intDept] int NULL,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [strSubFormated] nvarchar(100) NULL,
    [strVATFormatted] nvarchar(100) NULL,
    [strTotFormatted] nvarchar(100) NULL,
    [dteField13] datetime NULL,
    [dteField14] datetime NULL,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmtF] decimal(19,4) NULL DEFAULT 0,
    [strDiscFormatted] nvarchar(100) NULL,
    [strOrdFQDocID] nvarchar(100) NULL,
    [strStatusTypeCode] nvarchar(100) NULL,
    [strCNReasonCode] nvarchar(100) NULL,
    [bitBookmark] bit NULL DEFAULT 0,
    [col59] nvarchar(255) NULL,
    [strPaidBy] nvarchar(100) NULL,
    [intSentDoc] int NULL,
    [strVat] nvarchar(100) NULL,
    [strDelMethodCode] nvarchar(100) NULL,
    [decTotalWeight] decimal(19,4) NULL DEFAULT 0,
    [decTotalVolWeight] decimal(19,4) NULL DEFAULT 0,
    [decDeliveryCost] decimal(19,4) NULL DEFAULT 0,
    [decDeliveryCostF] decimal(19,4) NULL DEFAULT 0,
    [strDeliveryCostFormatted] nvarchar(100) NULL,
    [bitShipmentsAuditTrail] bit NULL DEFAULT 0,
    [col70] nvarchar(255) NULL,
    [col71] nvarchar(255) NULL,
    [col72] nvarchar(255) NULL,
    [col73] nvarchar(255) NULL,
    [col74] nvarchar(255) NULL,
    [col75] nvarchar(255) NULL,
    [col76] nvarchar(255) NULL,
    [col77] nvarchar(255) NULL,
    [col78] nvarchar(255) NULL,
    [col79] nvarchar(255) NULL,
    [col80] nvarchar(255) NULL,
    [bitIsFromWorkshop] bit NULL DEFAULT 0,
    [bitNoPODRequired] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvoiceDocDimensions] (
    [strInvDocID] nvarchar(100) NULL,
    [intDocLineNo] int NULL,
    [intDimLineNo] int NULL,
    [intDimColNo] int NULL,
    [decValue] decimal(19,4) NULL DEFAULT 0,
    [strDimColHeading] nvarchar(100) NULL,
    [bitVisible] bit NULL DEFAULT 0,
    [bitAllowEditing] bit NULL DEFAULT 0,
    [strOrdDADocID] nvarchar(100) NULL,
    [strOrdDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvoiceDocDT] (
    [strPartNumber] nvarchar(100) NULL,
    [strInvDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [bitDiscountTax] bit NULL DEFAULT 0,
    [strPartExtendedDesc] nvarchar(max) NULL,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [strLocation] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL,
    [intBillingMethod] int NULL,
    [bitDelCost] bit NULL DEFAULT 0,
    [strOrdDADocID] nvarchar(100) NULL,
    [intDALineNo] int NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [decCOGS] decimal(19,4) NULL DEFAULT 0,
    [intType] tinyint NULL,
    [strSalesName] nvarchar(255) NULL,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [decPriceEaInc] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decPriceEaExcF] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscAmtF] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmtF] decimal(19,4) NULL DEFAULT 0,
    [decTotIncTaxF] decimal(19,4) NULL DEFAULT 0,
    [strInvField1] nvarchar(100) NULL,
    [strInvField2] nvarchar(100) NULL,
    [strInvField3] nvarchar(100) NULL,
    [strInvField4] nvarchar(100) NULL,
    [strInvField5] nvarchar(100) NULL,
    [strInvField6] nvarchar(100) NULL,
    [strLineField1] nvarchar(100) NULL,
    [strLineField2] nvarchar(100) NULL,
    [strLineField3] nvarchar(100) NULL,
    [strLineField4] nvarchar(100) NULL,
    [strLineField5] nvarchar(100) NULL,
    [strLineField6] nvarchar(100) NULL,
    [strLineField7] nvarchar(100) NULL,
    [strLineField8] nvarchar(100) NULL,
    [strLineField9] nvarchar(100) NULL,
    [strLineField10] nvarchar(100) NULL,
    [strLineField11] nvarchar(100) NULL,
    [strLineField12] nvarchar(100) NULL,
    [decLineTotExcF] decimal(19,4) NULL DEFAULT 0,
    [decItemWeight] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvoiceDocDTBOM] (
    [strPartItemNumber] nvarchar(100) NULL,
    [decBOMQty] decimal(19,4) NULL DEFAULT 0,
    [strLocation] nvarchar(100) NULL,
    [strInvDocID] nvarchar(100) NULL,
    [intMainLineNo] int NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decGLCalc] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvoiceDocDTPrj] (
    [strProjNumber] nvarchar(100) NULL,
    [strInvDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvoiceDocDTSerial] (
    [strInvDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [intSerialLotType] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvoiceDocDTVouchers] (
    [strInvDocID] nvarchar(100) NULL,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblInvoiceDocP] (
    [strInvPDocID] nvarchar(100) NULL,
    [lngInvTrackID] bigint NULL,
    [lngJourID] bigint NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [dteRequired] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strVendName] nvarchar(255) NULL,
    [strShipTo] nvarchar(100) NULL,
    [strVendInvNo] nvarchar(100) NULL,
    [decSubTotal] decimal(19,4) NULL DEFAULT 0,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [bitFromPO] bit NULL DEFAULT 0,
    [strOrdPDocID] nvarchar(100) NULL,
    [strSourceMOP] nvarchar(100) NULL,
    [bitHistoryTrans] bit NULL DEFAULT 0,
    [strNotes] nvarchar(max) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0,
    [intPaidBy] int NULL,
    [intAccount] nvarchar(100) NULL,
    [strCurrency] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decSubTotalF] decimal(19,4) NULL DEFAULT 0,
    [decVATF] decimal(19,4) NULL DEFAULT 0,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strTerm] nvarchar(100) NULL,
    [intDept] int NULL,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [strSubFormated] nvarchar(100) NULL,
    [strVATFormatted] nvarchar(100) NULL,
    [strTotFormatted] nvarchar(100) NULL,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmtF] decimal(19,4) NULL DEFAULT 0,
    [strDiscFormatted] nvarchar(100) NULL,
    [strOrdFQDocID] nvarchar(100) NULL,
    [bitFQConvert] bit NULL DEFAULT 0,
    [bitSOCopy] bit NULL DEFAULT 0,
    [bitSOCopyMulti] bit NULL DEFAULT 0,
    [strStatusTypeCode] nvarchar(100) NULL,
    [bitBookmark] bit NULL DEFAULT 0,
    [strAddInfo] nvarchar(max) NULL,
    [strReference] nvarchar(100) NULL,
    [strPaidBy] nvarchar(100) NULL,
    [decNetVolumetricWeight] decimal(19,4) NULL DEFAULT 0,
    [col60] nvarchar(255) NULL,
    [col61] nvarchar(255) NULL,
    [col62] nvarchar(255) NULL,
    [col63] nvarchar(255) NULL,
    [strBuyerName] nvarchar(255) NULL,
    [strType] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvoiceDocParcels] (
    [strInvDocID] nvarchar(100) NULL,
    [strReceiverAddr1] nvarchar(255) NULL,
    [strReceiverAddr2] nvarchar(255) NULL,
    [strReceiverAddr3] nvarchar(255) NULL,
    [strReceiverAddr4] nvarchar(255) NULL,
    [strReceiverAddr5] nvarchar(255) NULL,
    [strWaybillNo] nvarchar(100) NULL,
    [decNoOfParcel] decimal(19,4) NULL DEFAULT 0,
    [decMass] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvoiceDocParcelsDimensions] (
    [strInvDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvoiceDocPDimensions] (
    [intDimLineNo] int NULL,
    [intDimColNo] int NULL,
    [decValue] decimal(19,4) NULL DEFAULT 0,
    [strDimColHeading] nvarchar(100) NULL,
    [bitVisible] bit NULL DEFAULT 0,
    [bitAllowEditing] bit NULL DEFAULT 0,
    [strInvPDocID] nvarchar(100) NULL,
    [intDocLineNo] int NULL,
    [strOrdPGDocID] nvarchar(100) NULL,
    [strOrdRFQDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvoiceDocPDT] (
    [strPartNumber] nvarchar(100) NULL,
    [strInvPDocID] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [strCurrency] nvarchar(100) NULL,
    [decBuyQty] decimal(19,4) NULL DEFAULT 0,
    [intType] tinyint NULL,
    [strLocation] nvarchar(100) NULL,
    [strPartExtendedDesc] nvarchar(max) NULL,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [bitDiscountTax] bit NULL DEFAULT 0,
    [decEaIncTax] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decTotIncTax] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvoiceDocPDTAddCosts] (
    [strInvPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [decTotUnitCost] decimal(19,4) NULL DEFAULT 0,
    [decAddCost] decimal(19,4) NULL DEFAULT 0,
    [decTotLandedUnitCost] decimal(19,4) NULL DEFAULT 0,
    [strComment] nvarchar(max) NULL,
    [strUserName] nvarchar(255) NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblInvoiceDocPDTAddCosts] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblInvoiceDocPDTPrj] (
    [strInvPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvoiceDocPDTSerial] (
    [strInvPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [intSerialLotType] int NULL,
    [lngBinId] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvoiceDocREV] (
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strInvDocID] nvarchar(100) NULL,
    [intRevisionNumber] int NULL,
    [intModule] int NULL,
    [lngEntID] bigint NULL,
    [strCustName] nvarchar(255) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strTerm] nvarchar(100) NULL,
    [strSubFormated] nvarchar(100) NULL,
    [decSubTotal] decimal(19,4) NULL DEFAULT 0,
    [strVATFormatted] nvarchar(100) NULL,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [strTotFormatted] nvarchar(100) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [intPaidBy] int NULL,
    [dteJournalDate] datetime NULL,
    [dteRequired] datetime NULL,
    [strSoldTo] nvarchar(100) NULL,
    [strShipTo] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0,
    [bitCleared] bit NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL,
    [strAddInfo] nvarchar(max) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decSubTotalF] decimal(19,4) NULL DEFAULT 0,
    [decVATF] decimal(19,4) NULL DEFAULT 0,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [intDept] int NULL,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [dteField13] datetime NULL,
    [dteField14] datetime NULL,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmtF] decimal(19,4) NULL DEFAULT 0,
    [strDiscFormatted] nvarchar(100) NULL,
    [strOrdFQDocID] nvarchar(100) NULL,
    [strStatusTypeCode] nvarchar(100) NULL,
    [bitBookmark] bit NULL DEFAULT 0,
    [strCNReasonCode] nvarchar(100) NULL,
    [bitIsRepair] bit NULL DEFAULT 0,
    [strDelMethodCode] nvarchar(100) NULL,
    [decTotalWeight] decimal(19,4) NULL DEFAULT 0,
    [decTotalVolWeight] decimal(19,4) NULL DEFAULT 0,
    [strContractTo] nvarchar(100) NULL,
    [strContBillType] nvarchar(100) NULL,
    [blnAllowAnnualIncrease] bit NULL DEFAULT 0,
    [intContractPriceIncrease] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [lngInvTrackID] bigint NULL,
    [lngJourID] bigint NULL,
    [bitFromSO] bit NULL DEFAULT 0,
    [strOrdDocID] nvarchar(100) NULL,
    [bitHistoryTrans] bit NULL DEFAULT 0,
    [intAccount] nvarchar(100) NULL,
    [bitReserved] bit NULL DEFAULT 0,
    [dteSystemDateTime] datetime NULL,
    [strPaidBy] nvarchar(100) NULL,
    [intSentDoc] int NULL,
    [strVAT] nvarchar(100) NULL,
    [decDeliveryCost] decimal(19,4) NULL DEFAULT 0,
    [decDeliveryCostF] decimal(19,4) NULL DEFAULT 0,
    [strDeliveryCostFormatted] nvarchar(100) NULL,
    [dteRevisionDate] datetime NULL,
    [strUserCreated] nvarchar(100) NULL,
    [strVendName] nvarchar(255) NULL,
    [strBoughtFrom] nvarchar(100) NULL,
    [bitFQConvert] bit NULL DEFAULT 0,
    [bitSOCopy] bit NULL DEFAULT 0,
    [bitSOCopyMulti] bit NULL DEFAULT 0,
    [strVendInvNo] nvarchar(100) NULL,
    [bitFromPO] bit NULL DEFAULT 0,
    [decNetItemWeight] decimal(19,4) NULL DEFAULT 0,
    [decNetVolumetricWeight] decimal(19,4) NULL DEFAULT 0,
    [strSourceMOP] nvarchar(100) NULL,
    [strOrdRFQDocID] nvarchar(100) NULL,
    [bitRFQConvert] bit NULL DEFAULT 0,
    [strOrdPDocID] nvarchar(100) NULL,
    [strSOReasonCode] nvarchar(100) NULL,
    [strDelNoteNo] nvarchar(max) NULL,
    [dtpIncreaseStartDate] nvarchar(100) NULL,
    [strStoreNumber] nvarchar(100) NULL,
    [strEDI] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvoiceDocREVDT] (
    [strPartNumber] nvarchar(100) NULL,
    [strInvDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngEntID] bigint NULL,
    [strCurrency] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decQtyRemaining] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decPriceEaInc] decimal(19,4) NULL DEFAULT 0,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL,
    [imgTaxObj] varbinary(max) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decPriceEaExcF] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExcF] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmtF] decimal(19,4) NULL DEFAULT 0,
    [decEaIncTaxF] decimal(19,4) NULL DEFAULT 0,
    [decTotIncTaxF] decimal(19,4) NULL DEFAULT 0,
    [strInvField1] nvarchar(100) NULL,
    [strInvField2] nvarchar(100) NULL,
    [strInvField3] nvarchar(100) NULL,
    [strInvField4] nvarchar(100) NULL,
    [strInvField5] nvarchar(100) NULL,
    [strInvField6] nvarchar(100) NULL,
    [strLineField1] nvarchar(100) NULL,
    [strLineField2] nvarchar(100) NULL,
    [strLineField3] nvarchar(100) NULL,
    [strLineField4] nvarchar(100) NULL,
    [strLineField5] nvarchar(100) NULL,
    [strLineField6] nvarchar(100) NULL,
    [strLineField7] nvarchar(100) NULL,
    [strLineField8] nvarchar(100) NULL,
    [strLineField9] nvarchar(100) NULL,
    [strLineField10] nvarchar(100) NULL,
    [strLineField11] nvarchar(100) NULL,
    [strLineField12] nvarchar(100) NULL,
    [decLineDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscAmtF] decimal(19,4) NULL DEFAULT 0,
    [bitDiscountTax] bit NULL DEFAULT 0,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [strStockUnit] nvarchar(100) NULL,
    [decStockQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL,
    [strPartExtendedDesc] nvarchar(max) NULL,
    [decBuyoutCost] decimal(19,4) NULL DEFAULT 0,
    [decItemWeight] decimal(19,4) NULL DEFAULT 0,
    [decVolumetricWeight] decimal(19,4) NULL DEFAULT 0,
    [bitContainerItem] bit NULL DEFAULT 0,
    [uidTransactionFieldID] uniqueidentifier NULL,
    [decStandardCost] decimal(19,4) NULL DEFAULT 0,
    [decLastPPUnit] decimal(19,4) NULL DEFAULT 0,
    [decCOGS] decimal(19,4) NULL DEFAULT 0,
    [decSOQty] decimal(19,4) NULL DEFAULT 0,
    [decSOQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [decBuyQty] decimal(19,4) NULL DEFAULT 0,
    [decBuyQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [strBuyUnit] nvarchar(100) NULL,
    [decEaIncTax] decimal(19,4) NULL DEFAULT 0,
    [decTotIncTax] decimal(19,4) NULL DEFAULT 0,
    [strOrdSODocID] nvarchar(100) NULL,
    [intStatus] int NULL,
    [strContBillType] nvarchar(100) NULL,
    [blnAllowAnnualIncrease] bit NULL DEFAULT 0,
    [intContractPriceIncrease] nvarchar(100) NULL,
    [dtpIncreaseStartDate] nvarchar(100) NULL,
    [dtpSetUpDate] nvarchar(100) NULL,
    [dtpActivationDate] nvarchar(100) NULL,
    [dtpTerminationDate] nvarchar(100) NULL,
    [dtpExpirationDate] nvarchar(100) NULL,
    [dtpBillingSchduleStart] nvarchar(100) NULL,
    [strBillingFrequncy] nvarchar(100) NULL,
    [dtpLastBillDate] nvarchar(100) NULL,
    [dtpNextBillDate] nvarchar(100) NULL,
    [dtpNextInvoiceDate] nvarchar(100) NULL,
    [bitDelCost] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvoiceDocSplitPmt] (
    [strInvDocID] nvarchar(100) NULL,
    [strPaymentTypeName] nvarchar(255) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvPriceTracking] (
    [dteUpdatedDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strSource] nvarchar(100) NULL,
    [decPriceFrom] decimal(19,4) NULL DEFAULT 0,
    [decPriceTo] decimal(19,4) NULL DEFAULT 0,
    [strPartNumber] nvarchar(100) NULL,
    [strPricelist] nvarchar(100) NULL,
    [uidPriceBasedID] uniqueidentifier NULL,
    [lngInvPriceTrackID] bigint NULL,
    [decPromotionalPriceFrom] decimal(19,4) NULL DEFAULT 0,
    [decPromotionalPriceTo] decimal(19,4) NULL DEFAULT 0,
    [dtePromotionalPriceStartDateFrom] datetime NULL,
    [dtePromotionalPriceStartDateTo] datetime NULL,
    [dtePromotionalPriceEndDateFrom] datetime NULL,
    [dtePromotionalPriceEndDateTo] datetime NULL,
    [bitPromotionalPriceStatusFrom] bit NULL DEFAULT 0,
    [bitPromotionalPriceStatusTo] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvPurchaseTargetBudgetInfo] (
    [strTransactionType] nvarchar(100) NULL,
    [strDocNumber] nvarchar(100) NULL,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblInvRepackDoc] (
    [strRepackDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [intRepackDocID] int NULL,
    [lngInvTrackID] bigint NULL,
    [lngJourID] bigint NULL,
    [strComment] nvarchar(max) NULL,
    [decTotalWeightOriginal] decimal(19,4) NULL DEFAULT 0,
    [decTotalWeightRepackaged] decimal(19,4) NULL DEFAULT 0,
    [intDept] int NULL,
    [strRepackagingReasonCode] nvarchar(100) NULL,
    [decTotalCostOriginal] decimal(19,4) NULL DEFAULT 0,
    [decTotalCostRepackaged] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvRepackDocDT] (
    [strPartNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [strRepackDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [bitOriginalItem] bit NULL DEFAULT 0,
    [decWeight] decimal(19,4) NULL DEFAULT 0,
    [decTotalWeight] decimal(19,4) NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    [decUnitCost] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvRepackDocDTPrj] (
    [strRepackDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvRepackDocDTSerial] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strRepackDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [bitOriginalItem] bit NULL DEFAULT 0,
    [strSerialNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL,
    [intSerialLotType] int NULL,
    CONSTRAINT [PK_tblInvRepackDocDTSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblInvSerialExt] (
    [strPartNumber] nvarchar(100) NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [strLocName] nvarchar(255) NULL,
    [col4] nvarchar(255) NULL,
    [intStatus] int NULL,
    [strDocID] nvarchar(100) NULL,
    [dteUpdatedDate] datetime NULL,
    [bitDimensionExist] bit NULL DEFAULT 0,
    [strDimension] nvarchar(100) NULL,
    [lngBinId] bigint NULL,
    [col11] nvarchar(255) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strBinCode] nvarchar(100) NULL,
    [bitExpiryDate] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvSerialTypes] (
    [strInvSerialType] nvarchar(100) NULL,
    [bitMethod] bit NULL DEFAULT 0,
    [bitDimensionExist] bit NULL DEFAULT 0,
    [bitPrintInv] bit NULL DEFAULT 0,
    [strBCFlag] nvarchar(100) NULL,
    [bitBC1Enabled] bit NULL DEFAULT 0,
    [strBC1Type] nvarchar(100) NULL,
    [intBC1StartPos] int NULL,
    [intBC1EndPos] int NULL,
    [bitBC2Enabled] bit NULL DEFAULT 0,
    [strBC2Type] nvarchar(100) NULL,
    [intBC2StartPos] int NULL,
    [intBC2EndPos] int NULL,
    [bitBC3Enabled] bit NULL DEFAULT 0,
    [strBC3Type] nvarchar(100) NULL,
    [intBC3StartPos] int NULL,
    [intBC3EndPos] int NULL,
    [bitBC4Enabled] bit NULL DEFAULT 0,
    [strBC4Type] nvarchar(100) NULL,
    [intBC4StartPos] int NULL,
    [intBC4EndPos] int NULL,
    [bitBC5Enabled] bit NULL DEFAULT 0,
    [strBC5Type] nvarchar(100) NULL,
    [intBC5StartPos] int NULL,
    [intBC5EndPos] int NULL,
    [bitBCFormat] bit NULL DEFAULT 0,
    [bitBCBreakdown] bit NULL DEFAULT 0,
    [intType] tinyint NULL,
    [intMin] int NULL,
    [intMax] int NULL,
    [intFormat] int NULL,
    [bitTrackExpiryDate] bit NULL DEFAULT 0,
    [intExpiryDateAuthAD] int NULL,
    [strDimProCode] nvarchar(100) NULL,
    [bitAutoCreateLotNumber] bit NULL DEFAULT 0,
    [intLotNumberStartsFrom] int NULL,
    [intNextLotNumber] int NULL,
    [intDaysExpire] int NULL,
    [strDesc] nvarchar(255) NULL,
    [intExpiryDateAuthAS] int NULL,
    [intExpiryDateAuthDA] int NULL,
    [bitDPSingleSN] bit NULL DEFAULT 0,
    [intExpiryDateAuthTR] int NULL
)
GO

CREATE TABLE [dbo].[tblInvSubCat] (
    [strCategory] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [strParentCategory] nvarchar(100) NULL,
    [strCatDesc] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblInvTracking] (
    [lngInvTrackID] bigint NULL,
    [dteJournalDate] datetime NULL,
    [intModule] int NULL,
    [strSource] nvarchar(100) NULL,
    [strComment] nvarchar(max) NULL,
    [lngJourID] bigint NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblInvTrackingDT] (
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [lngInvTrackID] bigint NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strLocName] nvarchar(255) NULL,
    [decValue] decimal(19,4) NULL DEFAULT 0,
    [decQtyIn] decimal(19,4) NULL DEFAULT 0,
    [decQtyOut] decimal(19,4) NULL DEFAULT 0,
    [decValueIn] decimal(19,4) NULL DEFAULT 0,
    [decValueOut] decimal(19,4) NULL DEFAULT 0,
    [decRevenue] decimal(19,4) NULL DEFAULT 0,
    [decCOGS] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [decOnHand] decimal(19,4) NULL DEFAULT 0,
    [bitNegTrans] bit NULL DEFAULT 0,
    [decNewOnHand] decimal(19,4) NULL DEFAULT 0,
    [strSource] nvarchar(100) NULL,
    [intMainLineNo] int NULL,
    [bitService] bit NULL DEFAULT 0,
    [decLastPPUnit] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvTrackingDTBin] (
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [lngBinId] bigint NULL,
    [lngInvTrackId] bigint NULL,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblInvTrfDoc] (
    [strInvTrfOrdDocID] nvarchar(100) NULL,
    [bitCleared] bit NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    [strToLocName] nvarchar(255) NULL,
    [strTrfDocID] nvarchar(100) NULL,
    [intTrfDocID] int NULL,
    [strUserName] nvarchar(255) NULL,
    [strFromLoc] nvarchar(100) NULL,
    [strToLoc] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [strComment] nvarchar(max) NULL,
    [dteRequiredDate] datetime NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [intAccount] nvarchar(100) NULL,
    [strTrfRecDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblInvTrfDocDT] (
    [decQtyRemaining] decimal(19,4) NULL DEFAULT 0,
    [strInvTrfOrdDocID] nvarchar(100) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strTrfDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [decUnitCost] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [lngFromBinId] bigint NULL,
    [lngToBinId] bigint NULL,
    [intBTOLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblInvTrfDocDTSerial] (
    [strTrfDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL,
    CONSTRAINT [PK_tblInvTrfDocDTSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblInvTrfOrdDoc] (
    [strToLocName] nvarchar(255) NULL,
    [strInvTrfOrdDocID] nvarchar(100) NULL,
    [strUserName] nvarchar(255) NULL,
    [strLocName] nvarchar(255) NULL,
    [dteJournalDate] datetime NULL,
    [dteReceivingDate] datetime NULL,
    [bitCleared] bit NULL DEFAULT 0,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [strTrfDocID] nvarchar(100) NULL,
    [intAccount] nvarchar(100) NULL,
    [intTrfOrdDocID] int NULL,
    [strComment] nvarchar(max) NULL,
    [strDelMethodCode] nvarchar(100) NULL,
    [intDept] int NULL
)
GO

CREATE TABLE [dbo].[tblInvTrfOrdDocDT] (
    [strPartNumber] nvarchar(100) NULL,
    [decQtyRemaining] decimal(19,4) NULL DEFAULT 0,
    [strInvTrfOrdDocID] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decUnitCost] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [decStockQtyRemain] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvUpsell] (
    [strPartItemNumber] nvarchar(100) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [bitUseProportionateQty] bit NULL DEFAULT 0,
    [intQtyToUse] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvVendMapping] (
    [strVendorName] nvarchar(255) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strVendName] nvarchar(255) NULL,
    [strItemCode] nvarchar(100) NULL,
    [strItemDesc] nvarchar(255) NULL,
    [intWarrantyDays] int NULL,
    [decPrice] decimal(19,4) NULL DEFAULT 0,
    [decLocalPrice] decimal(19,4) NULL DEFAULT 0,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decLandedCostFactor] decimal(19,4) NULL DEFAULT 0,
    [bitPreferred] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblInvWorkCentre] (
    [strInvWCCode] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [col4] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblInvWorkOrder] (
    [strInvWODocID] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [dteStartDate] datetime NULL,
    [dteDueDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strReference] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [bitCleared] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblIRApprovalTracking] (
    [strDeclineReasonCodeText] nvarchar(255) NULL,
    [strReqInvDocID] nvarchar(100) NULL,
    [strApproverUsername] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblJobTitles] (
    [strJobTitle] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblJobTitles] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblJournalEnt] (
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [lngJourID] bigint NULL,
    [intGLNumber] nvarchar(50) NULL,
    [decAmountF] decimal(19,4) NULL DEFAULT 0,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [decDebitsF] decimal(19,4) NULL DEFAULT 0,
    [decCreditsF] decimal(19,4) NULL DEFAULT 0,
    [intLineNum] int NULL,
    [strComment] nvarchar(max) NULL,
    [decAllocatedAmtToDate] decimal(19,4) NULL DEFAULT 0,
    [decUnAllocatedAmt] decimal(19,4) NULL DEFAULT 0,
    [intDept] int NULL,
    [strFormula] nvarchar(100) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [bitForeignAcct] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblJournalEntHist] (
    [strComment] nvarchar(max) NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [decDebitsF] decimal(19,4) NULL DEFAULT 0,
    [decCreditsF] decimal(19,4) NULL DEFAULT 0,
    [lngJourID] bigint NULL,
    [intLineNum] int NULL,
    [decAllocatedAmtToDate] decimal(19,4) NULL DEFAULT 0,
    [intGLNumber] nvarchar(50) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [uidYearID] uniqueidentifier NULL,
    [intDept] int NULL,
    [strFormula] nvarchar(100) NULL,
    [decAmountF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [decUnAllocatedAmt] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblJournalEntLY] (
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [lngJourID] bigint NULL,
    [intGLNumber] nvarchar(50) NULL,
    [intLineNum] int NULL,
    [strComment] nvarchar(max) NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [decDebitsF] decimal(19,4) NULL DEFAULT 0,
    [decCreditsF] decimal(19,4) NULL DEFAULT 0,
    [decAllocatedAmtToDate] decimal(19,4) NULL DEFAULT 0,
    [intDept] int NULL,
    [strFormula] nvarchar(100) NULL,
    [decAmountF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [decUnAllocatedAmt] decimal(19,4) NULL DEFAULT 0,
    [bitForeignAcct] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblJournalEntryDoc] (
    [strJEDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [lngJourID] bigint NULL,
    [strComment] nvarchar(max) NULL,
    [bitIstobeReversed] bit NULL DEFAULT 0,
    [dteReverseDate] datetime NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDoc_GLApprovals] (
    [strJEno] nvarchar(100) NULL,
    [intGroupId] int NULL,
    [numGLNApprovalStatus] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocApprovalPending] (
    [bitPosted] bit NULL DEFAULT 0,
    [strJENo] nvarchar(100) NULL,
    [dteDateCreated] datetime NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocApprovalPendingDT] (
    [strJEno] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [decDebits] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocApprovalPendingDTApplied] (
    [strCuVeID] nvarchar(100) NULL,
    [strCuVeDesc] nvarchar(255) NULL,
    [dteJournalDate] datetime NULL,
    [strSource] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decDebitsF] decimal(19,4) NULL DEFAULT 0,
    [decCreditsF] decimal(19,4) NULL DEFAULT 0,
    [strJENo] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strJEDocID] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblJournalEntryDocApprovalPendingDTApplied] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocCB] (
    [strJEDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [strComment] nvarchar(max) NULL,
    [lngJourID] bigint NULL,
    [intGLNumber] nvarchar(50) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocCBDT] (
    [intGLNumber] nvarchar(50) NULL,
    [strDesc] nvarchar(255) NULL,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [strJEDocID] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [intLineNo] int NULL,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [strLineComment] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocCBDTPrj] (
    [strJEDocID] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [intGLNumber] nvarchar(50) NULL,
    [intLineNo] int NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocCBRE] (
    [strREName] nvarchar(255) NULL,
    [dteLastProcDate] datetime NULL,
    [strComment] nvarchar(max) NULL,
    [bitPosted] bit NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocDT] (
    [intModule] int NULL,
    [intGLNumber] nvarchar(50) NULL,
    [strCuVeGeID] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [strCuVeGeDesc] nvarchar(255) NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [strJEDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strLineReference] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocDTApplied] (
    [strCuVeID] nvarchar(100) NULL,
    [strCuVeDesc] nvarchar(255) NULL,
    [dteJournalDate] datetime NULL,
    [strSource] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decDebitsF] decimal(19,4) NULL DEFAULT 0,
    [decCreditsF] decimal(19,4) NULL DEFAULT 0,
    [strJEDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblJournalEntryDocDTApplied] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocDTPrj] (
    [strJEDocID] nvarchar(100) NULL,
    [intGLNumber] nvarchar(50) NULL,
    [intLineNo] int NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL,
    [intModule] int NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocRE] (
    [strREName] nvarchar(255) NULL,
    [col2] nvarchar(255) NULL,
    [strComment] nvarchar(max) NULL,
    [strCurrency] nvarchar(100) NULL,
    [bitPosted] bit NULL DEFAULT 0,
    [dteLastProcDate] datetime NULL
)
GO

CREATE TABLE [dbo].[tblJournalEntryDocREDT] (
    [strREName] nvarchar(255) NULL,
    [intModule] int NULL,
    [strCuVeGeID] nvarchar(100) NULL,
    [intGeDept] int NULL,
    [strCuVeGeDesc] nvarchar(255) NULL,
    [strLineReference] nvarchar(100) NULL,
    [strLineComment] nvarchar(max) NULL,
    [decDebits] decimal(19,4) NULL DEFAULT 0,
    [decCredits] decimal(19,4) NULL DEFAULT 0,
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [strDesc] nvarchar(255) NULL,
    [intTaxType] int NULL,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL,
    [imgTaxObj] varbinary(max) NULL,
    [strFormula] nvarchar(100) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [bitForeignAcct] bit NULL DEFAULT 0,
    [decDebitsF] decimal(19,4) NULL DEFAULT 0,
    [decCreditsF] decimal(19,4) NULL DEFAULT 0,
    [bitVerified] bit NULL DEFAULT 0,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblKenyaeTIMSItemClassifications] (
    [strItemClsNm] nvarchar(100) NULL,
    [strItemClsCd] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblLabelFormsDocs] (
    [strMachine] nvarchar(100) NULL,
    [bitGlobal] bit NULL DEFAULT 0,
    [strName] nvarchar(255) NULL,
    [strForm] nvarchar(100) NULL,
    [strPrinter] nvarchar(100) NULL,
    [bitDocDefault] bit NULL DEFAULT 0,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblLabelFormsDocs] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblLastIDs] (
    [col1] nvarchar(255) NULL,
    [col2] nvarchar(255) NULL,
    [col3] nvarchar(255) NULL,
    [col4] nvarchar(255) NULL,
    [col5] nvarchar(255) NULL,
    [col6] nvarchar(255) NULL,
    [col7] nvarchar(255) NULL,
    [col8] nvarchar(255) NULL,
    [col9] nvarchar(255) NULL,
    [col10] nvarchar(255) NULL,
    [col11] nvarchar(255) NULL,
    [col12] nvarchar(255) NULL,
    [col13] nvarchar(255) NULL,
    [col14] nvarchar(255) NULL,
    [col15] nvarchar(255) NULL,
    [col16] nvarchar(255) NULL,
    [col17] nvarchar(255) NULL,
    [col18] nvarchar(255) NULL,
    [col19] nvarchar(255) NULL,
    [col20] nvarchar(255) NULL,
    [col21] nvarchar(255) NULL,
    [col22] nvarchar(255) NULL,
    [col23] nvarchar(255) NULL,
    [col24] nvarchar(255) NULL,
    [col25] nvarchar(255) NULL,
    [col26] nvarchar(255) NULL,
    [col27] nvarchar(255) NULL,
    [col28] nvarchar(255) NULL,
    [col29] nvarchar(255) NULL,
    [col30] nvarchar(255) NULL,
    [col31] nvarchar(255) NULL,
    [col32] nvarchar(255) NULL,
    [lngGVNumber] bigint NULL,
    [lngWPNumber] bigint NULL,
    [lngDPNumber] bigint NULL,
    [lngMSNumber] bigint NULL,
    [lngSHNumber] bigint NULL,
    [lngPYNumber] bigint NULL,
    [lngRCNumber] bigint NULL,
    [lngPINumber] bigint NULL,
    [lngBMNumber] bigint NULL,
    [lngInvNumber] bigint NULL,
    [lngSONumber] bigint NULL,
    [lngQuoteNumber] bigint NULL,
    [lngPONumber] bigint NULL,
    [lngDNNumber] bigint NULL,
    [lngRQNumber] bigint NULL,
    [lngJBNumber] bigint NULL,
    [lngJENumber] bigint NULL,
    [lngGLANumber] bigint NULL,
    [lngBMINumber] bigint NULL,
    [lngDANumber] bigint NULL,
    [lngCNNumber] bigint NULL,
    [lngCRNumber] bigint NULL,
    [lngRFQNumber] bigint NULL,
    [lngCBNumber] bigint NULL,
    [lngPRONumber] bigint NULL,
    [lngIWONumber] bigint NULL,
    [lngPSNumber] bigint NULL,
    [lngQuSysNumber] bigint NULL
)
GO

CREATE TABLE [dbo].[tblManBOM] (
    [strPartNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strLocation] nvarchar(100) NULL,
    [lngManBOMID] bigint NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitPrintDN] bit NULL DEFAULT 0,
    [bitPrintInv] bit NULL DEFAULT 0,
    [strDesc] nvarchar(255) NULL,
    [dteRevDate] datetime NULL,
    [strCategory] nvarchar(100) NULL,
    [dteRowUpdated] datetime NULL,
    [strAsmDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [strComment] nvarchar(max) NULL,
    [blnProforma] bit NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [bitPrintSO] bit NULL DEFAULT 0,
    [bitRevision] bit NULL DEFAULT 0,
    [strFileName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblManBOMCompInv] (
    [lngManBOMID] bigint NULL,
    [strWCCode] nvarchar(100) NULL,
    [col3] nvarchar(255) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL,
    [col6] nvarchar(255) NULL,
    [col7] nvarchar(255) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [strDesc] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblManBOMCompLab] (
    [lngManBOMID] bigint NULL,
    [strWCCode] nvarchar(100) NULL,
    [col3] nvarchar(255) NULL,
    [strLabCode] nvarchar(100) NULL,
    [decVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decVariableRate] decimal(19,4) NULL DEFAULT 0,
    [decSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decSetupRate] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownRate] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblManBOMCompMach] (
    [lngManBOMID] bigint NULL,
    [strWCCode] nvarchar(100) NULL,
    [col3] nvarchar(255) NULL,
    [strMachCode] nvarchar(100) NULL,
    [decVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decVariableRate] decimal(19,4) NULL DEFAULT 0,
    [decSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decSetupRate] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownRate] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblManBOMCompOverhead] (
    [lngManBOMID] bigint NULL,
    [strWCCode] nvarchar(100) NULL,
    [col3] nvarchar(255) NULL,
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [col6] nvarchar(255) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [uidCenterID] uniqueidentifier NULL
)
GO

CREATE TABLE [dbo].[tblManBOMOp] (
    [lngManBOMID] bigint NULL,
    [strWCCode] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblManBOMOp] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManBOMRemoved] (
    [strPartNumber] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [strLocation] nvarchar(100) NULL,
    [dteRevDate] datetime NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblManJob] (
    [dteJournalDate] datetime NULL,
    [intType] tinyint NULL,
    [strJBDocID] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [dteRequired] datetime NULL,
    [strCustName] nvarchar(255) NULL,
    [strWCCode] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [dteRowUpdated] datetime NULL,
    [strAsmDocID] nvarchar(100) NULL,
    [strJobBarCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblManJobByProd] (
    [strPartNumber] nvarchar(100) NULL,
    [strJBDocID] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [strLocation] nvarchar(100) NULL,
    [decManQty] decimal(19,4) NULL DEFAULT 0,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [dteRevDate] datetime NULL,
    [strOrdDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblManJobByProdSerial] (
    [intSerialLotType] int NULL,
    [strJBDocID] nvarchar(100) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL,
    [lngBinID] bigint NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblManJobByProdSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManJobClose] (
    [dteSystemDate] datetime NULL,
    [decManQtyClosed] decimal(19,4) NULL DEFAULT 0,
    [decManAmount] decimal(19,4) NULL DEFAULT 0,
    [intType] tinyint NULL,
    [strJBDocID] nvarchar(100) NULL,
    [lngJourID] bigint NULL,
    [dteJournalDate] datetime NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strPartNumber] nvarchar(100) NULL,
    [decManUnitCost] decimal(19,4) NULL DEFAULT 0,
    [strUserName] nvarchar(255) NULL,
    [decManQty] decimal(19,4) NULL DEFAULT 0,
    [decLRC] decimal(19,4) NULL DEFAULT 0,
    [decActualCost] decimal(19,4) NULL DEFAULT 0,
    [decStandardCost] decimal(19,4) NULL DEFAULT 0,
    [bitManStandardCost] bit NULL DEFAULT 0,
    [strFileName] nvarchar(255) NULL,
    CONSTRAINT [PK_tblManJobClose] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManJobCloseBin] (
    [strInvDocID] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [lngBinID] bigint NULL,
    CONSTRAINT [PK_tblManJobCloseBin] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManJobClosePrj] (
    [strJBDocID] nvarchar(100) NULL,
    [lngJBID] bigint NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblManJobCompInv] (
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [strLocation] nvarchar(100) NULL,
    [decManQty] decimal(19,4) NULL DEFAULT 0,
    [decManAmount] decimal(19,4) NULL DEFAULT 0,
    [strBOMNumber] nvarchar(100) NULL,
    [strJBDocID] nvarchar(100) NULL,
    [strWCCode] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decPPUnit] decimal(19,4) NULL DEFAULT 0,
    [strWIPDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblManJobCompInvSerial] (
    [strSerialNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL,
    [intSerialLotType] int NULL,
    [strWIPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strJBDocID] nvarchar(100) NULL,
    [lngBinId] bigint NULL
)
GO

CREATE TABLE [dbo].[tblManJobCompLab] (
    [strLabCode] nvarchar(100) NULL,
    [strJBDocID] nvarchar(100) NULL,
    [strWCCode] nvarchar(100) NULL,
    [strBOMNumber] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [decManVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decVariableRate] decimal(19,4) NULL DEFAULT 0,
    [decSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decSetupRate] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownRate] decimal(19,4) NULL DEFAULT 0,
    [decManAmount] decimal(19,4) NULL DEFAULT 0,
    [decVariableHours] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblManJobCompMach] (
    [strWCCode] nvarchar(100) NULL,
    [strMachCode] nvarchar(100) NULL,
    [decVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decManVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decVariableRate] decimal(19,4) NULL DEFAULT 0,
    [decSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decSetupRate] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownRate] decimal(19,4) NULL DEFAULT 0,
    [decManAmount] decimal(19,4) NULL DEFAULT 0,
    [strBOMNumber] nvarchar(100) NULL,
    [strJBDocID] nvarchar(100) NULL,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblManJobCompOverhead] (
    [intLineNo] int NULL,
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [uidCenterID] uniqueidentifier NULL,
    [decManAmount] decimal(19,4) NULL DEFAULT 0,
    [strBOMNumber] nvarchar(100) NULL,
    [strJBDocID] nvarchar(100) NULL,
    [strWCCode] nvarchar(100) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblManJobOp] (
    [strWCCode] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strJBDocID] nvarchar(100) NULL,
    CONSTRAINT [PK_tblManJobOp] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManJobPrj] (
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL,
    [strJBDocID] nvarchar(100) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [strWCCode] nvarchar(100) NULL,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblManJobReversed] (
    [lngJourID] bigint NULL,
    [strJBDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [strJBDocIDRev] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblManJobTransfer] (
    [strJBDocID] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strWCCodeFrom] nvarchar(100) NULL,
    [strWCCodeTo] nvarchar(100) NULL,
    [intType] tinyint NULL
)
GO

CREATE TABLE [dbo].[tblManLabour] (
    [strLabCode] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [decVariableHourly] decimal(19,4) NULL DEFAULT 0,
    [decFixedSetup] decimal(19,4) NULL DEFAULT 0,
    [decFixedBreakdown] decimal(19,4) NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0,
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [uidCenterID] uniqueidentifier NULL,
    [strType] nvarchar(100) NULL,
    [strCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblManMachinery] (
    [strMachCode] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [decVariableHourly] decimal(19,4) NULL DEFAULT 0,
    [decFixedSetup] decimal(19,4) NULL DEFAULT 0,
    [decFixedBreakdown] decimal(19,4) NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0,
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [uidCenterID] uniqueidentifier NULL,
    [strType] nvarchar(100) NULL,
    [strCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblManWIP] (
    [strJBDocID] nvarchar(100) NULL,
    [strWCCode] nvarchar(100) NULL,
    [strWIPDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [intType] tinyint NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [dteRowUpdated] datetime NULL,
    [strFileName] nvarchar(255) NULL,
    [lngJourID] bigint NULL,
    CONSTRAINT [PK_tblManWIP] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManWIPCompInv] (
    [decPostQty] decimal(19,4) NULL DEFAULT 0,
    [decReturnQty] decimal(19,4) NULL DEFAULT 0,
    [decPostAmount] decimal(19,4) NULL DEFAULT 0,
    [strWIPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [decPostedQty] decimal(19,4) NULL DEFAULT 0,
    [decBOMQty] decimal(19,4) NULL DEFAULT 0,
    [strDesc] nvarchar(255) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [decPostedAmount] decimal(19,4) NULL DEFAULT 0,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strBOMNumber] nvarchar(100) NULL,
    CONSTRAINT [PK_tblManWIPCompInv] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManWIPCompInvSerial] (
    [intSerialLotType] int NULL,
    [strWIPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [lngWIPID] bigint NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL,
    CONSTRAINT [PK_tblManWIPCompInvSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManWIPCompInvSerialOutSeq] (
    [strWIPDocID] nvarchar(100) NULL,
    [strJBDocID] nvarchar(100) NULL,
    [strWCCode] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [intType] tinyint NULL,
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strLocName] nvarchar(255) NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblManWIPCompInvSerialOutSeq] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManWIPCompLab] (
    [decPostVariableHours] decimal(19,4) NULL DEFAULT 0,
    [strWIPDocID] nvarchar(100) NULL,
    [strLabCode] nvarchar(100) NULL,
    [strBOMNumber] nvarchar(100) NULL,
    [decPostSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decPostBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decPostAmount] decimal(19,4) NULL DEFAULT 0,
    [decReturnVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decReturnSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decReturnBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [decVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decVariableRate] decimal(19,4) NULL DEFAULT 0,
    [decSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decSetupRate] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownRate] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [decPostedVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decPostedSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decPostedBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decPostedAmount] decimal(19,4) NULL DEFAULT 0,
    [intType] tinyint NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblManWIPCompLab] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManWIPCompMach] (
    [decPostVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decPostSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decPostBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [strWIPDocID] nvarchar(100) NULL,
    [strMachCode] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [decReturnVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decReturnSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decReturnBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decPostAmount] decimal(19,4) NULL DEFAULT 0,
    [decVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decVariableRate] decimal(19,4) NULL DEFAULT 0,
    [decSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decSetupRate] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decBreakdownRate] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [decPostedVariableHours] decimal(19,4) NULL DEFAULT 0,
    [decPostedSetupHours] decimal(19,4) NULL DEFAULT 0,
    [decPostedBreakdownHours] decimal(19,4) NULL DEFAULT 0,
    [decPostedAmount] decimal(19,4) NULL DEFAULT 0,
    [intType] tinyint NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strBOMNumber] nvarchar(100) NULL,
    CONSTRAINT [PK_tblManWIPCompMach] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManWIPCompOverhead] (
    [decPostAmount] decimal(19,4) NULL DEFAULT 0,
    [strWIPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [intGLNumber] nvarchar(50) NULL,
    [intDept] int NULL,
    [uidCenterID] uniqueidentifier NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [decPostedAmount] decimal(19,4) NULL DEFAULT 0,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strBOMNumber] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [decIssueAmount] decimal(19,4) NULL DEFAULT 0,
    [decReturnAmount] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblManWIPCompOverhead] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManWIPPrj] (
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL,
    [strWIPDocID] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [strPartNumber] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblManWorkCentre] (
    [strWCCode] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblManWorkCentreLab] (
    [strLabCode] nvarchar(100) NULL,
    [decVariableHourly] decimal(19,4) NULL DEFAULT 0,
    [decFixedSetup] decimal(19,4) NULL DEFAULT 0,
    [decFixedBreakdown] decimal(19,4) NULL DEFAULT 0,
    [strWCCode] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblManWorkCentreLab] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblManWorkCentreMach] (
    [strMachCode] nvarchar(100) NULL,
    [decVariableHourly] decimal(19,4) NULL DEFAULT 0,
    [decFixedSetup] decimal(19,4) NULL DEFAULT 0,
    [decFixedBreakdown] decimal(19,4) NULL DEFAULT 0,
    [strWCCode] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblManWorkCentreMach] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblOptBagSize] (
    [strBagSize] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblOptBagSize] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblOptFields] (
    [strGL1] nvarchar(100) NULL,
    [strGL2] nvarchar(100) NULL,
    [strGL3] nvarchar(100) NULL,
    [strGL4] nvarchar(100) NULL,
    [strGL5] nvarchar(100) NULL,
    [strGL6] nvarchar(100) NULL,
    [strPay1] nvarchar(100) NULL,
    [strPay2] nvarchar(100) NULL,
    [strPay3] nvarchar(100) NULL,
    [strPay4] nvarchar(100) NULL,
    [strPay5] nvarchar(100) NULL,
    [strPay6] nvarchar(100) NULL,
    [strRec1] nvarchar(100) NULL,
    [strRec2] nvarchar(100) NULL,
    [strRec3] nvarchar(100) NULL,
    [strRec4] nvarchar(100) NULL,
    [strRec5] nvarchar(100) NULL,
    [strRec6] nvarchar(100) NULL,
    [strInv1] nvarchar(100) NULL,
    [strInv2] nvarchar(100) NULL,
    [strInv3] nvarchar(100) NULL,
    [strInv4] nvarchar(100) NULL,
    [strInv5] nvarchar(100) NULL,
    [strInv6] nvarchar(100) NULL,
    [strPayDoc1] nvarchar(100) NULL,
    [strPayDoc2] nvarchar(100) NULL,
    [strPayDoc3] nvarchar(100) NULL,
    [strPayDoc4] nvarchar(100) NULL,
    [strPayDoc5] nvarchar(100) NULL,
    [strPayDoc6] nvarchar(100) NULL,
    [strPayDoc7] nvarchar(100) NULL,
    [strPayDoc8] nvarchar(100) NULL,
    [strPayDoc9] nvarchar(100) NULL,
    [strPayDoc10] nvarchar(100) NULL,
    [strPayDoc11] nvarchar(100) NULL,
    [strPayDoc12] nvarchar(100) NULL,
    [strRecDoc1] nvarchar(100) NULL,
    [strRecDoc2] nvarchar(100) NULL,
    [strRecDoc3] nvarchar(100) NULL,
    [strRecDoc4] nvarchar(100) NULL,
    [strRecDoc5] nvarchar(100) NULL,
    [strRecDoc6] nvarchar(100) NULL,
    [strRecDoc7] nvarchar(100) NULL,
    [strRecDoc8] nvarchar(100) NULL,
    [strRecDoc9] nvarchar(100) NULL,
    [strRecDoc10] nvarchar(100) NULL,
    [strRecDoc11] nvarchar(100) NULL,
    [strRecDoc12] nvarchar(100) NULL,
    [strPay7] nvarchar(100) NULL,
    [strPay8] nvarchar(100) NULL,
    [strPay9] nvarchar(100) NULL,
    [strPay10] nvarchar(100) NULL,
    [strPay11] nvarchar(100) NULL,
    [strPay12] nvarchar(100) NULL,
    [strRec7] nvarchar(100) NULL,
    [strRec8] nvarchar(100) NULL,
    [strRec9] nvarchar(100) NULL,
    [strRec10] nvarchar(100) NULL,
    [strRec11] nvarchar(100) NULL,
    [strRec12] nvarchar(100) NULL,
    [strPayLine1] nvarchar(100) NULL,
    [strPayLine2] nvarchar(100) NULL,
    [strPayLine3] nvarchar(100) NULL,
    [strPayLine4] nvarchar(100) NULL,
    [strPayLine5] nvarchar(100) NULL,
    [strPayLine6] nvarchar(100) NULL,
    [strPayLine7] nvarchar(100) NULL,
    [strPayLine8] nvarchar(100) NULL,
    [strPayLine9] nvarchar(100) NULL,
    [strPayLine10] nvarchar(100) NULL,
    [strPayLine11] nvarchar(100) NULL,
    [strPayLine12] nvarchar(100) NULL,
    [strRecLine1] nvarchar(100) NULL,
    [strRecLine2] nvarchar(100) NULL,
    [strRecLine3] nvarchar(100) NULL,
    [strRecLine4] nvarchar(100) NULL,
    [strRecLine5] nvarchar(100) NULL,
    [strRecLine6] nvarchar(100) NULL,
    [strRecLine7] nvarchar(100) NULL,
    [strRecLine8] nvarchar(100) NULL,
    [strRecLine9] nvarchar(100) NULL,
    [strRecLine10] nvarchar(100) NULL,
    [strRecLine11] nvarchar(100) NULL,
    [strRecLine12] nvarchar(100) NULL,
    [strProj1] nvarchar(100) NULL,
    [strProj2] nvarchar(100) NULL,
    [strProj3] nvarchar(100) NULL,
    [strProj4] nvarchar(100) NULL,
    [strProj5] nvarchar(100) NULL,
    [strProj6] nvarchar(100) NULL,
    [strProj7] nvarchar(100) NULL,
    [strProj8] nvarchar(100) NULL,
    [strProj9] nvarchar(100) NULL,
    [strProj10] nvarchar(100) NULL,
    [strProj11] nvarchar(100) NULL,
    [strProj12] nvarchar(100) NULL,
    [strRecDoc13] nvarchar(100) NULL,
    [strRecDoc14] nvarchar(100) NULL,
    [strDelRoute1] nvarchar(100) NULL,
    [strDelRoute2] nvarchar(100) NULL,
    [strDelRoute3] nvarchar(100) NULL,
    [strDelRoute4] nvarchar(100) NULL,
    [strDelRoute5] nvarchar(100) NULL,
    [strDelRoute6] nvarchar(100) NULL,
    [strDelVehicle1] nvarchar(100) NULL,
    [strDelVehicle2] nvarchar(100) NULL,
    [strDelVehicle3] nvarchar(100) NULL,
    [strDelVehicle4] nvarchar(100) NULL,
    [strDelVehicle5] nvarchar(100) NULL,
    [strDelVehicle6] nvarchar(100) NULL,
    [strDelDriver1] nvarchar(100) NULL,
    [strDelDriver2] nvarchar(100) NULL,
    [strDelDriver3] nvarchar(100) NULL,
    [strDelDriver4] nvarchar(100) NULL,
    [strDelDriver5] nvarchar(100) NULL,
    [strDelDriver6] nvarchar(100) NULL,
    [bitGL1] bit NULL DEFAULT 0,
    [bitGL2] bit NULL DEFAULT 0,
    [bitGL3] bit NULL DEFAULT 0,
    [bitGL4] bit NULL DEFAULT 0,
    [bitGL5] bit NULL DEFAULT 0,
    [bitGL6] bit NULL DEFAULT 0,
    [bitPay1] bit NULL DEFAULT 0,
    [bitPay2] bit NULL DEFAULT 0,
    [bitPay3] bit NULL DEFAULT 0,
    [bitPay4] bit NULL DEFAULT 0,
    [bitPay5] bit NULL DEFAULT 0,
    [bitPay6] bit NULL DEFAULT 0,
    [bitRec1] bit NULL DEFAULT 0,
    [bitRec2] bit NULL DEFAULT 0,
    [bitRec3] bit NULL DEFAULT 0,
    [bitRec4] bit NULL DEFAULT 0,
    [bitRec5] bit NULL DEFAULT 0,
    [bitRec6] bit NULL DEFAULT 0,
    [bitInv1] bit NULL DEFAULT 0,
    [bitInv2] bit NULL DEFAULT 0,
    [bitInv3] bit NULL DEFAULT 0,
    [bitInv4] bit NULL DEFAULT 0,
    [bitInv5] bit NULL DEFAULT 0,
    [bitInv6] bit NULL DEFAULT 0,
    [bitPayDoc1] bit NULL DEFAULT 0,
    [bitPayDoc2] bit NULL DEFAULT 0,
    [bitPayDoc3] bit NULL DEFAULT 0,
    [bitPayDoc4] bit NULL DEFAULT 0,
    [bitPayDoc5] bit NULL DEFAULT 0,
    [bitPayDoc6] bit NULL DEFAULT 0,
    [bitPayDoc7] bit NULL DEFAULT 0,
    [bitPayDoc8] bit NULL DEFAULT 0,
    [bitPayDoc9] bit NULL DEFAULT 0,
    [bitPayDoc10] bit NULL DEFAULT 0,
    [bitPayDoc11] bit NULL DEFAULT 0,
    [bitPayDoc12] bit NULL DEFAULT 0,
    [bitRecDoc1] bit NULL DEFAULT 0,
    [bitRecDoc2] bit NULL DEFAULT 0,
    [bitRecDoc3] bit NULL DEFAULT 0,
    [bitRecDoc4] bit NULL DEFAULT 0,
    [bitRecDoc5] bit NULL DEFAULT 0,
    [bitRecDoc6] bit NULL DEFAULT 0,
    [bitRecDoc7] bit NULL DEFAULT 0,
    [bitRecDoc8] bit NULL DEFAULT 0,
    [bitRecDoc9] bit NULL DEFAULT 0,
    [bitRecDoc10] bit NULL DEFAULT 0,
    [bitRecDoc11] bit NULL DEFAULT 0,
    [bitRecDoc12] bit NULL DEFAULT 0,
    [bitPay7] bit NULL DEFAULT 0,
    [bitPay8] bit NULL DEFAULT 0,
    [bitPay9] bit NULL DEFAULT 0,
    [bitPay10] bit NULL DEFAULT 0,
    [bitPay11] bit NULL DEFAULT 0,
    [bitPay12] bit NULL DEFAULT 0,
    [bitRec7] bit NULL DEFAULT 0,
    [bitRec8] bit NULL DEFAULT 0,
    [bitRec9] bit NULL DEFAULT 0,
    [bitRec10] bit NULL DEFAULT 0,
    [bitRec11] bit NULL DEFAULT 0,
    [bitRec12] bit NULL DEFAULT 0,
    [bitPayLine1] bit NULL DEFAULT 0,
    [bitPayLine2] bit NULL DEFAULT 0,
    [bitPayLine3] bit NULL DEFAULT 0,
    [bitPayLine4] bit NULL DEFAULT 0,
    [bitPayLine5] bit NULL DEFAULT 0,
    [bitPayLine6] bit NULL DEFAULT 0,
    [bitPayLine7] bit NULL DEFAULT 0,
    [bitPayLine8] bit NULL DEFAULT 0,
    [bitPayLine9] bit NULL DEFAULT 0,
    [bitPayLine10] bit NULL DEFAULT 0,
    [bitPayLine11] bit NULL DEFAULT 0,
    [bitPayLine12] bit NULL DEFAULT 0,
    [bitRecLine1] bit NULL DEFAULT 0,
    [bitRecLine2] bit NULL DEFAULT 0,
    [bitRecLine3] bit NULL DEFAULT 0,
    [bitRecLine4] bit NULL DEFAULT 0,
    [bitRecLine5] bit NULL DEFAULT 0,
    [bitRecLine6] bit NULL DEFAULT 0,
    [bitRecLine7] bit NULL DEFAULT 0,
    [bitRecLine8] bit NULL DEFAULT 0,
    [bitRecLine9] bit NULL DEFAULT 0,
    [bitRecLine10] bit NULL DEFAULT 0,
    [bitRecLine11] bit NULL DEFAULT 0,
    [bitRecLine12] bit NULL DEFAULT 0,
    [bitProj1] bit NULL DEFAULT 0,
    [bitProj2] bit NULL DEFAULT 0,
    [bitProj3] bit NULL DEFAULT 0,
    [bitProj4] bit NULL DEFAULT 0,
    [bitProj5] bit NULL DEFAULT 0,
    [bitProj6] bit NULL DEFAULT 0,
    [bitProj7] bit NULL DEFAULT 0,
    [bitProj8] bit NULL DEFAULT 0,
    [bitProj9] bit NULL DEFAULT 0,
    [bitProj10] bit NULL DEFAULT 0,
    [bitProj11] bit NULL DEFAULT 0,
    [bitProj12] bit NULL DEFAULT 0,
    [bitRecDoc13] bit NULL DEFAULT 0,
    [bitRecDoc14] bit NULL DEFAULT 0,
    [bitDelRoute1] bit NULL DEFAULT 0,
    [bitDelRoute2] bit NULL DEFAULT 0,
    [bitDelRoute3] bit NULL DEFAULT 0,
    [bitDelRoute4] bit NULL DEFAULT 0,
    [bitDelRoute5] bit NULL DEFAULT 0,
    [bitDelRoute6] bit NULL DEFAULT 0,
    [bitDelVehicle1] bit NULL DEFAULT 0,
    [bitDelVehicle2] bit NULL DEFAULT 0,
    [bitDelVehicle3] bit NULL DEFAULT 0,
    [bitDelVehicle4] bit NULL DEFAULT 0,
    [bitDelVehicle5] bit NULL DEFAULT 0,
    [bitDelVehicle6] bit NULL DEFAULT 0,
    [bitDelDriver1] bit NULL DEFAULT 0,
    [bitDelDriver2] bit NULL DEFAULT 0,
    [bitDelDriver3] bit NULL DEFAULT 0,
    [bitDelDriver4] bit NULL DEFAULT 0,
    [bitDelDriver5] bit NULL DEFAULT 0,
    [bitDelDriver6] bit NULL DEFAULT 0,
    [strFA1] nvarchar(100) NULL,
    [strFA2] nvarchar(100) NULL,
    [strFA3] nvarchar(100) NULL,
    [strFA4] nvarchar(100) NULL,
    [strFA5] nvarchar(100) NULL,
    [strFA6] nvarchar(100) NULL,
    [strFA7] nvarchar(100) NULL,
    [strFA8] nvarchar(100) NULL,
    [strFA9] nvarchar(100) NULL,
    [strFA10] nvarchar(100) NULL,
    [strFA11] nvarchar(100) NULL,
    [strFA12] nvarchar(100) NULL,
    [bitFA1] bit NULL DEFAULT 0,
    [bitFA2] bit NULL DEFAULT 0,
    [bitFA3] bit NULL DEFAULT 0,
    [bitFA4] bit NULL DEFAULT 0,
    [bitFA5] bit NULL DEFAULT 0,
    [bitFA6] bit NULL DEFAULT 0,
    [bitFA7] bit NULL DEFAULT 0,
    [bitFA8] bit NULL DEFAULT 0,
    [bitFA9] bit NULL DEFAULT 0,
    [bitFA10] bit NULL DEFAULT 0,
    [bitFA11] bit NULL DEFAULT 0,
    [bitFA12] bit NULL DEFAULT 0,
    [strDelMethod1] nvarchar(100) NULL,
    [strDelMethod2] nvarchar(100) NULL,
    [strDelMethod3] nvarchar(100) NULL,
    [strDelMethod4] nvarchar(100) NULL,
    [strDelMethod5] nvarchar(100) NULL,
    [strDelMethod6] nvarchar(100) NULL,
    [bitDelMethod1] bit NULL DEFAULT 0,
    [bitDelMethod2] bit NULL DEFAULT 0,
    [bitDelMethod3] bit NULL DEFAULT 0,
    [bitDelMethod4] bit NULL DEFAULT 0,
    [bitDelMethod5] bit NULL DEFAULT 0,
    [bitDelMethod6] bit NULL DEFAULT 0,
    [strRec13] nvarchar(100) NULL,
    [strRec14] nvarchar(100) NULL,
    [strRec15] nvarchar(100) NULL,
    [strRec16] nvarchar(100) NULL,
    [bitRec13] bit NULL DEFAULT 0,
    [bitRec14] bit NULL DEFAULT 0,
    [bitRec15] bit NULL DEFAULT 0,
    [bitRec16] bit NULL DEFAULT 0,
    [strRec17] nvarchar(100) NULL,
    [strRec18] nvarchar(100) NULL,
    [bitRec17] bit NULL DEFAULT 0,
    [bitRec18] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblOptLineFieldLists] (
    [intModule] int NULL,
    [strField] nvarchar(100) NULL,
    [strValue] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOptLineFields] (
    [intModule] int NULL,
    [strField] nvarchar(100) NULL,
    [strCaption] nvarchar(100) NULL,
    [bitMandatory] bit NULL DEFAULT 0,
    [intType] tinyint NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strValue] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDoc] (
    [strCustName] nvarchar(255) NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [dteRequired] datetime NULL,
    [strReference] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [strUserName] nvarchar(255) NULL,
    [intDocType] tinyint NULL,
    [bitCleared] bit NULL DEFAULT 0,
    [decSubTotal] decimal(19,4) NULL DEFAULT 0,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [bitIsFromWorkshop] bit NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL,
    [strTerm] nvarchar(100) NULL,
    [intDept] int NULL,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [strDelMethodCode] nvarchar(100) NULL,
    [decDeliveryCost] decimal(19,4) NULL DEFAULT 0,
    [decDeliveryCostF] decimal(19,4) NULL DEFAULT 0,
    [strShipTo] nvarchar(100) NULL,
    [strInvDepNumber] nvarchar(100) NULL,
    [intTransType] int NULL,
    [strJEDocID] nvarchar(100) NULL,
    [strInvDocID] nvarchar(100) NULL,
    [dteDueDate] datetime NULL,
    [lngCustTrID] bigint NULL,
    [strSubFormated] nvarchar(100) NULL,
    [strVATFormatted] nvarchar(100) NULL,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [strTotFormatted] nvarchar(100) NULL,
    [strDeliveryCostFormatted] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [decVATF] decimal(19,4) NULL DEFAULT 0,
    [strSOReasonCode] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [strAddInfo] nvarchar(max) NULL,
    [strStatusTypeCode] nvarchar(100) NULL,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [dteField13] datetime NULL,
    [dteField14] datetime NULL,
    [bitBookmark] bit NULL DEFAULT 0,
    [strCNReasonCode] nvarchar(100) NULL,
    [strSoldTo] nvarchar(100) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0,
    [decSubTotalF] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmtF] decimal(19,4) NULL DEFAULT 0,
    [strDiscFormatted] nvarchar(100) NULL,
    [strOrdFQDocID] nvarchar(100) NULL,
    [bitIsRepair] bit NULL DEFAULT 0,
    [decTotalWeight] decimal(19,4) NULL DEFAULT 0,
    [decTotalVolWeight] decimal(19,4) NULL DEFAULT 0,
    [bitShipmentsAuditTrail] bit NULL DEFAULT 0,
    [intRevisionNumber] int NULL,
    [bitIsLayby] bit NULL DEFAULT 0,
    [strStoreNumber] nvarchar(100) NULL,
    [strEDI] nvarchar(100) NULL,
    [CustomerSignature] nvarchar(100) NULL,
    [bitNewsSubscribed] bit NULL DEFAULT 0,
    [strEmail] nvarchar(255) NULL,
    [varDocumentSignature] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocDA] (
    [strCustName] nvarchar(255) NULL,
    [dteJournalDate] datetime NULL,
    [strOrdDADocID] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [strSalesName] nvarchar(255) NULL,
    [strTerm] nvarchar(100) NULL,
    [intDept] int NULL,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [strDelMethodCode] nvarchar(100) NULL,
    [decDeliveryCost] decimal(19,4) NULL DEFAULT 0,
    [decDeliveryCostF] decimal(19,4) NULL DEFAULT 0,
    [bitCleared] bit NULL DEFAULT 0,
    [bitPrintAddInfo] bit NULL DEFAULT 0,
    [bitShowPricesDAPrint] bit NULL DEFAULT 0,
    [lngJourID] bigint NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0,
    [strOrdDocID] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strSOReasonCode] nvarchar(100) NULL,
    [lngInvTrackID] bigint NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocDADT] (
    [strOrdDADocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [decStockDAQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [bitDelCost] bit NULL DEFAULT 0,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strLocation] nvarchar(100) NULL,
    [decQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [decStockQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [strPartDesc] nvarchar(255) NULL,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [strStockUnit] nvarchar(100) NULL,
    [bitDiscountTax] bit NULL DEFAULT 0,
    [strLineField1] nvarchar(100) NULL,
    [strLineField2] nvarchar(100) NULL,
    [strLineField3] nvarchar(100) NULL,
    [strLineField4] nvarchar(100) NULL,
    [strLineField5] nvarchar(100) NULL,
    [strLineField6] nvarchar(100) NULL,
    [strLineField7] nvarchar(100) NULL,
    [strLineField8] nvarchar(100) NULL,
    [strLineField9] nvarchar(100) NULL,
    [strLineField10] nvarchar(100) NULL,
    [strLineField11] nvarchar(100) NULL,
    [strLineField12] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocDADTBOM] (
    [strPartItemNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strOrdDocDAID] nvarchar(100) NULL,
    [intMainLineNo] int NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decGLCalc] decimal(19,4) NULL DEFAULT 0,
    [decBOMQty] decimal(19,4) NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocDADTPrj] (
    [strProjNumber] nvarchar(100) NULL,
    [strOrdDADocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocDADTSerial] (
    [intSerialLotType] int NULL,
    [lngBinId] bigint NULL,
    [strOrdDADocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocDT] (
    [strOrdDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decQtyRemaining] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decPriceEaInc] decimal(19,4) NULL DEFAULT 0,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL,
    [imgTaxObj] varbinary(max) NULL,
    [strCurrency] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decPriceEaExcF] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExcF] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmtF] decimal(19,4) NULL DEFAULT 0,
    [decEaIncTaxF] decimal(19,4) NULL DEFAULT 0,
    [decTotIncTaxF] decimal(19,4) NULL DEFAULT 0,
    [strInvField1] nvarchar(100) NULL,
    [strInvField2] nvarchar(100) NULL,
    [strInvField3] nvarchar(100) NULL,
    [strInvField4] nvarchar(100) NULL,
    [strInvField5] nvarchar(100) NULL,
    [strInvField6] nvarchar(100) NULL,
    [strLineField1] nvarchar(100) NULL,
    [strLineField2] nvarchar(100) NULL,
    [strLineField3] nvarchar(100) NULL,
    [strLineField4] nvarchar(100) NULL,
    [strLineField5] nvarchar(100) NULL,
    [strLineField6] nvarchar(100) NULL,
    [strLineField7] nvarchar(100) NULL,
    [strLineField8] nvarchar(100) NULL,
    [strLineField9] nvarchar(100) NULL,
    [strLineField10] nvarchar(100) NULL,
    [strLineField11] nvarchar(100) NULL,
    [strLineField12] nvarchar(100) NULL,
    [decLineDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscAmtF] decimal(19,4) NULL DEFAULT 0,
    [bitDiscountTax] bit NULL DEFAULT 0,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [strStockUnit] nvarchar(100) NULL,
    [decStockQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL,
    [strPartExtendedDesc] nvarchar(max) NULL,
    [decBuyoutCost] decimal(19,4) NULL DEFAULT 0,
    [decItemWeight] decimal(19,4) NULL DEFAULT 0,
    [decVolumetricWeight] decimal(19,4) NULL DEFAULT 0,
    [bitContainerItem] bit NULL DEFAULT 0,
    [col55] nvarchar(255) NULL,
    [col56] nvarchar(255) NULL,
    [col57] nvarchar(255) NULL,
    [col58] nvarchar(255) NULL,
    [intBillingMethod] int NULL,
    [bitDelCost] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblOrderDocDTBOM] (
    [strPartItemNumber] nvarchar(100) NULL,
    [decBOMQty] decimal(19,4) NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [intMainLineNo] int NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decGLCalc] decimal(19,4) NULL DEFAULT 0,
    [strDocType] nvarchar(10) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocDTPrj] (
    [strProjNumber] nvarchar(100) NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocDTSerial] (
    [intSerialLotType] int NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblOrderDocDTSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblOrderDocP] (
    [bitCleared] bit NULL DEFAULT 0,
    [strOrdPDocID] nvarchar(100) NULL,
    [intDocType] tinyint NULL,
    [strVendName] nvarchar(255) NULL,
    [dteJournalDate] datetime NULL,
    [strReference] nvarchar(100) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [intDept] int NULL,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strBuyerName] nvarchar(255) NULL,
    [strOrdFQDocID] nvarchar(100) NULL,
    [dteRequired] datetime NULL,
    [strSubFormated] nvarchar(100) NULL,
    [decSubTotal] decimal(19,4) NULL DEFAULT 0,
    [strVATFormatted] nvarchar(100) NULL,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [strTotFormatted] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strTerm] nvarchar(100) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [strShipTo] nvarchar(100) NULL,
    [bitSOCopyMulti] bit NULL DEFAULT 0,
    [bitSOCopy] bit NULL DEFAULT 0,
    [strNotes] nvarchar(max) NULL,
    [strSalesDocNo] nvarchar(100) NULL,
    [strStatusTypeCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocParcels] (
    [strOrdDocID] nvarchar(100) NULL,
    [strReceiverAddr1] nvarchar(255) NULL,
    [strReceiverAddr2] nvarchar(255) NULL,
    [strReceiverAddr3] nvarchar(255) NULL,
    [strReceiverAddr4] nvarchar(255) NULL,
    [strReceiverAddr5] nvarchar(255) NULL,
    [strWaybillNo] nvarchar(100) NULL,
    [decNoOfParcel] decimal(19,4) NULL DEFAULT 0,
    [decMass] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblOrderDocParcelsDimensions] (
    [strOrdDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocPDT] (
    [strPartNumber] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL,
    [decStockQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [strOrdPDocID] nvarchar(100) NULL,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decBuyQty] decimal(19,4) NULL DEFAULT 0,
    [decBuyQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExcF] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmtF] decimal(19,4) NULL DEFAULT 0,
    [strOrdSODocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [bitDiscountTax] bit NULL DEFAULT 0,
    [strPartDesc] nvarchar(255) NULL,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [strBuyUnit] nvarchar(100) NULL,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [intType] tinyint NULL,
    [decEaIncTax] decimal(19,4) NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocPDTPrj] (
    [strProjNumber] nvarchar(100) NULL,
    [strOrdPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocPDTSerial] (
    [strOrdPDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [intSerialLotType] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblOrderDocPDTSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblOrderDocPG] (
    [strVendName] nvarchar(255) NULL,
    [dteJournalDate] datetime NULL,
    [strOrdPGDocID] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [bitCleared] bit NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strOrdPDocID] nvarchar(100) NULL,
    [strType] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL,
    [strOrdFQDocID] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [bitPrintAddInfo] bit NULL DEFAULT 0,
    [strDelNoteNo] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocPGDT] (
    [strLocation] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strOrdPGDocID] nvarchar(100) NULL,
    [decBuyGRVQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [decStockGRVQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [decBuyQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [decStockQtyRemain] decimal(19,4) NULL DEFAULT 0,
    [decBuyQty] decimal(19,4) NULL DEFAULT 0,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [strOrdSODocID] nvarchar(100) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [intSODocItemLineNo] int NULL,
    [bitDiscountTax] bit NULL DEFAULT 0,
    [strPartDesc] nvarchar(255) NULL,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [intType] tinyint NULL,
    [strTaxCode] nvarchar(100) NULL,
    [decEaIncTax] decimal(19,4) NULL DEFAULT 0,
    [decEaIncTaxF] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmtF] decimal(19,4) NULL DEFAULT 0,
    [decTotIncTaxF] decimal(19,4) NULL DEFAULT 0,
    [imgTaxObj] varbinary(max) NULL,
    [strLineField1] nvarchar(100) NULL,
    [strLineField2] nvarchar(100) NULL,
    [strLineField3] nvarchar(100) NULL,
    [strLineField4] nvarchar(100) NULL,
    [strLineField5] nvarchar(100) NULL,
    [strLineField6] nvarchar(100) NULL,
    [strLineField7] nvarchar(100) NULL,
    [strLineField8] nvarchar(100) NULL,
    [strLineField9] nvarchar(100) NULL,
    [strLineField10] nvarchar(100) NULL,
    [strLineField11] nvarchar(100) NULL,
    [strLineField12] nvarchar(100) NULL,
    [strStockUnit] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocPGDTPrj] (
    [strProjNumber] nvarchar(100) NULL,
    [strOrdPGDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocPGDTSerial] (
    [strOrdPGDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [intSerialLotType] int NULL,
    [lngBinID] bigint NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblOrderDocPGDTSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblOrderDocQ] (
    [strOrdDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [dteRequired] datetime NULL,
    [strReference] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [bitCleared] bit NULL DEFAULT 0,
    [intDocType] tinyint NULL,
    [strCustName] nvarchar(255) NULL,
    [strUserName] nvarchar(255) NULL,
    [strSoldTo] nvarchar(100) NULL,
    [strShipTo] nvarchar(100) NULL,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [bitApproved] bit NULL DEFAULT 0,
    [strApprovedBy] nvarchar(100) NULL,
    [dteApprovedDate] datetime NULL,
    [bitDeclined] bit NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [strSOReasonCode] nvarchar(100) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL,
    [decSubTotal] decimal(19,4) NULL DEFAULT 0,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [decSubTotalF] decimal(19,4) NULL DEFAULT 0,
    [decVATF] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblOrderDocQDT] (
    [strPartNumber] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [decPriceEaExcF] decimal(19,4) NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineTaxAmtF] decimal(19,4) NULL DEFAULT 0,
    [decLineTotExc] decimal(19,4) NULL DEFAULT 0,
    [decTotIncTaxF] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [strUnit] nvarchar(100) NULL,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [intBillingMethod] int NULL,
    [bitDelCost] bit NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL,
    [decLineTotExcF] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblOrderDocQDTPrj] (
    [strOrdDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocRFQ] (
    [dteJournalDate] datetime NULL,
    [strOrdRFQDocID] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [bitCleared] bit NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblOrderDocRFQDT] (
    [strPartNumber] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [strOrdRFQDocID] nvarchar(100) NULL,
    [bitApproved] bit NULL DEFAULT 0,
    [strVendName] nvarchar(255) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decLinePriceEa] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineTotAmt] decimal(19,4) NULL DEFAULT 0,
    [intLineNo] int NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [intType] tinyint NULL,
    [strPartExtendedDesc] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblOrderDocRFQVend] (
    [strVendName] nvarchar(255) NULL,
    [strVendDesc] nvarchar(255) NULL,
    [strOrdRFQDocID] nvarchar(100) NULL,
    [strCurrency] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrdersDoc_CNApprovals] (
    [intGroupId] int NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [numCNApprovalStatus] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblOrdersDocP_POApprovals] (
    [strOrdPDocID] nvarchar(100) NULL,
    [strSelectedApproverUserName] nvarchar(255) NULL,
    [col3] nvarchar(255) NULL,
    [intGroupId] int NULL,
    [numPOApprovalStatus] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblParcelType] (
    [strParcelType] nvarchar(100) NULL,
    [strParcelTypeDescription] nvarchar(255) NULL,
    [decMass] decimal(19,4) NULL DEFAULT 0,
    [decHeight] decimal(19,4) NULL DEFAULT 0,
    [decLength] decimal(19,4) NULL DEFAULT 0,
    [decWidth] decimal(19,4) NULL DEFAULT 0,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblPaymentPlan] (
    [strInvDocId] nvarchar(100) NULL,
    [col2] nvarchar(255) NULL,
    [col3] nvarchar(255) NULL,
    [col4] nvarchar(255) NULL,
    [decPenaltyInterestRate] decimal(19,4) NULL DEFAULT 0,
    [col6] nvarchar(255) NULL,
    [col7] nvarchar(255) NULL,
    [col8] nvarchar(255) NULL,
    [col9] nvarchar(255) NULL,
    [decFcPrtn] decimal(19,4) NULL DEFAULT 0,
    [decFcLastPrtn] decimal(19,4) NULL DEFAULT 0,
    [col12] nvarchar(255) NULL,
    [col13] nvarchar(255) NULL,
    [strCurrency] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [col17] nvarchar(255) NULL,
    [col18] nvarchar(255) NULL,
    [col19] nvarchar(255) NULL,
    [col20] nvarchar(255) NULL,
    [col21] nvarchar(255) NULL,
    [decFcPrtnF] decimal(19,4) NULL DEFAULT 0,
    [decFcLastPrtnF] decimal(19,4) NULL DEFAULT 0,
    [bitPmntContractAlive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblPaymentPlanDeposit] (
    [strPaymentTypeName] nvarchar(255) NULL,
    [intGLNumber] nvarchar(50) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [strReference] nvarchar(100) NULL,
    [strCurrency] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [strInvDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPickTickets] (
    [strPkTkDocID] nvarchar(100) NULL,
    [dteJournalDate] datetime NULL,
    [dtePicked] datetime NULL,
    [bitPicked] bit NULL DEFAULT 0,
    [strOrdDocID] nvarchar(100) NULL,
    [bitCleared] bit NULL DEFAULT 0,
    [bitDA] bit NULL DEFAULT 0,
    [strCustName] nvarchar(255) NULL,
    [strReference] nvarchar(100) NULL,
    [dteRequired] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [intDocType] tinyint NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [lngInvTrackID] bigint NULL,
    [bitStockTransferred] bit NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [strPTNote] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblPickTicketsDT] (
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strPkTkDocID] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strLocation] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [strUnit] nvarchar(100) NULL,
    [decQtyPicked] decimal(19,4) NULL DEFAULT 0,
    [strBinLoc] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPickTicketsDTBOM] (
    [strPartItemNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strPkTkDocId] nvarchar(100) NULL,
    [intMainLineNo] int NULL,
    [intLineNo] int NULL,
    [lngBinId] bigint NULL,
    [decGLCalc] decimal(19,4) NULL DEFAULT 0,
    [decBOMQty] decimal(19,4) NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblPickTicketsDTSerial] (
    [intSerialLotType] int NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [lngBinID] bigint NULL,
    [strPkTkDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL,
    CONSTRAINT [PK_tblPickTicketsDTSerial] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblPOApprovalTracking] (
    [strReqQuoteDocID] nvarchar(100) NULL,
    [col2] nvarchar(255) NULL,
    [decDocTotalIncl] decimal(19,4) NULL DEFAULT 0,
    [strDocCreatorUserName] nvarchar(255) NULL,
    [strApproverUsername] nvarchar(100) NULL,
    [dteDocCreationDate] datetime NULL,
    [dteDateofApproval] datetime NULL,
    [strDeclineReasonCodeText] nvarchar(255) NULL,
    [blnShowStatus] bit NULL DEFAULT 0,
    [strNewPODocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPOApprovers] (
    [strVendorName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblPOSDisp] (
    [strMachine] nvarchar(100) NULL,
    [strWaitText1] nvarchar(255) NULL,
    [strWaitText2] nvarchar(255) NULL,
    [strCOMPort] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[tblPOSDr] (
    [uidCenterID] uniqueidentifier NULL,
    [strDrawerName] nvarchar(255) NULL,
    [intDept] int NULL,
    [intAccReceipt] int NULL,
    [strPEDId] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPOSDrsCLSP] (
    [decVariance] decimal(19,4) NULL DEFAULT 0,
    [uidSessionID] uniqueidentifier NULL
)
GO

CREATE TABLE [dbo].[tblPOSDrsDT] (
    [strInvDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPQApprovalsGroup] (
    [bitInactive] bit NULL DEFAULT 0,
    [intApproverType] int NULL,
    [strGroupName] nvarchar(255) NULL,
    [intNotificationOrder] int NULL,
    [docLimitIncFrom] nvarchar(100) NULL,
    [docLimitIncTo] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPQApprovalsUserTracking] (
    [intApprovalStatus] int NULL,
    [strOrdPDocID] nvarchar(100) NULL,
    [intGroupId] int NULL,
    [strUserName] nvarchar(255) NULL,
    [rowUpdated] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPriceData] (
    [strPricelist] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitPriceIncl] bit NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPricelists] (
    [strPricelist] nvarchar(100) NULL,
    [intPricelistType] int NULL,
    [decPercentage] decimal(19,4) NULL DEFAULT 0,
    [intRoundPrices] int NULL,
    [bitUpdateSellingPrice] bit NULL DEFAULT 0,
    [bitOnlySellingPriceIncrease] bit NULL DEFAULT 0,
    [bitShowZeroSellingPrice] bit NULL DEFAULT 0,
    [uidPriceBasedID] uniqueidentifier NULL,
    [uidLinkPricelistId] uniqueidentifier NULL,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblPricelistsCat] (
    [uidPriceBasedID] uniqueidentifier NULL,
    [strPricelist] nvarchar(100) NULL,
    [strCategory] nvarchar(100) NULL,
    [decMarkup] decimal(19,4) NULL DEFAULT 0,
    [col5] nvarchar(255) NULL,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblPricelistsCatBuyout] (
    [uidPriceBasedID] uniqueidentifier NULL,
    [strPricelist] nvarchar(100) NULL,
    [strCategory] nvarchar(100) NULL,
    [decBuyoutMarkup] decimal(19,4) NULL DEFAULT 0,
    [col5] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblPricelistsItems] (
    [decMarkupPrice] decimal(19,4) NULL DEFAULT 0,
    [intPricelistMasterId] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strPriceLevel] nvarchar(100) NULL,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblPricelistsItemsMaster] (
    [intPricelistMasterId] int NULL,
    [uidPriceBasedID] uniqueidentifier NULL,
    [strPricelist] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [decMarkupPrice] decimal(19,4) NULL DEFAULT 0,
    [strPriceLevel] nvarchar(100) NULL,
    [strPriceLevelType] nvarchar(100) NULL,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblPricelistsLinkCategory] (
    [decMarkupPrice] decimal(19,4) NULL DEFAULT 0,
    [intPricelistMasterId] int NULL,
    [strCategory] nvarchar(100) NULL,
    [strPriceLevel] nvarchar(100) NULL,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblProductionSchedule] (
    [strProdNumber] nvarchar(100) NULL,
    [strInvWODocID] nvarchar(100) NULL,
    [strInvWCCode] nvarchar(100) NULL,
    [strPartNumber] nvarchar(100) NULL,
    [decReqQty] decimal(19,4) NULL DEFAULT 0,
    [strLocName] nvarchar(255) NULL,
    [dteStartDate] datetime NULL,
    [dteDueDate] datetime NULL,
    [blnDisassemble] bit NULL DEFAULT 0,
    [blnCompleted] bit NULL DEFAULT 0,
    [decManQty] decimal(19,4) NULL DEFAULT 0,
    [strAsmDocID] nvarchar(100) NULL,
    [dteCompletedDate] datetime NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [bitCleared] bit NULL DEFAULT 0,
    [dteStart] datetime NULL,
    [dteEnd] datetime NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblProductionScheduleDT] (
    [strPartNumber] nvarchar(100) NULL,
    [strLocName] nvarchar(255) NULL,
    [decReqQty] decimal(19,4) NULL DEFAULT 0,
    [strProdNumber] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [bitExploded] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblProductionScheduleDT] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblProjectF] (
    [strProjNumber] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblProjects] (
    [strProjNumber] nvarchar(100) NULL,
    [strProjName] nvarchar(255) NULL,
    [strCustName] nvarchar(255) NULL,
    [uidCenterID] uniqueidentifier NULL,
    [intProjType] int NULL,
    [intStatus] int NULL,
    [dteSubmitted] datetime NULL,
    [dteAccepted] datetime NULL,
    [dteBegins] datetime NULL,
    [dteEstComplete] datetime NULL,
    [dteActComplete] datetime NULL,
    [decDeposit] decimal(19,4) NULL DEFAULT 0,
    [dteDepRec] datetime NULL,
    [bitRetainAmt] bit NULL DEFAULT 0,
    [decRetainAmt] decimal(19,4) NULL DEFAULT 0,
    [bitRetainPct] bit NULL DEFAULT 0,
    [decRetainPct] decimal(19,4) NULL DEFAULT 0,
    [dteRetainEstRcpt] datetime NULL,
    [dteRetainActRcpt] datetime NULL,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [dteField11] datetime NULL,
    [dteField12] datetime NULL,
    [strNotes] nvarchar(max) NULL,
    [col33] nvarchar(255) NULL,
    [strSalesName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblProjectsBudgets] (
    [strPartNumber] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [decCost] decimal(19,4) NULL DEFAULT 0,
    [decRevenue] decimal(19,4) NULL DEFAULT 0,
    [strStage] nvarchar(100) NULL,
    [strProjNumber] nvarchar(100) NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblProjectsBudgets] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblProjectsCheckList] (
    [strProjNumber] nvarchar(100) NULL,
    [strField] nvarchar(100) NULL,
    [strValue] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblProjectsContact] (
    [strProjNumber] nvarchar(100) NULL,
    [strName] nvarchar(255) NULL,
    [strContact] nvarchar(100) NULL,
    [strStreet1] nvarchar(100) NULL,
    [strStreet2] nvarchar(100) NULL,
    [strCity] nvarchar(100) NULL,
    [strProvince] nvarchar(100) NULL,
    [strPostal] nvarchar(100) NULL,
    [strPhone] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblProjectsGuarantees] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strGuarantorName] nvarchar(255) NULL,
    [strContactNumber] nvarchar(100) NULL,
    [strEmail] nvarchar(255) NULL,
    [decValue] decimal(19,4) NULL DEFAULT 0,
    [dteExpiryDate] datetime NULL,
    [strNote] nvarchar(max) NULL,
    CONSTRAINT [PK_tblProjectsGuarantees] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblProjectsInsurance] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strProjNumber] nvarchar(100) NULL,
    [decInsuredValue] decimal(19,4) NULL DEFAULT 0,
    [strPolicyNumber] nvarchar(100) NULL,
    [strDescription] nvarchar(255) NULL,
    [dteExpiryDate] datetime NULL,
    [strNote] nvarchar(max) NULL,
    CONSTRAINT [PK_tblProjectsInsurance] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblProjectsLog] (
    [strProjNumber] nvarchar(100) NULL,
    [strEntryTitle] nvarchar(100) NULL,
    [strEnteredBy] nvarchar(100) NULL,
    [dteEntryDate] datetime NULL,
    [strDesc] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblProjectsOther] (
    [strType] nvarchar(100) NULL,
    [lngRow] bigint NULL,
    [strFieldName] nvarchar(255) NULL,
    [strFieldType] nvarchar(100) NULL,
    [strFieldValue] nvarchar(100) NULL,
    [strProjNumber] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblProjectsParentStages] (
    [strParentStage] nvarchar(100) NULL,
    [strProjNumber] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblProjectsPay] (
    [strProjNumber] nvarchar(100) NULL,
    [strDueOn] nvarchar(100) NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [decPercent] decimal(19,4) NULL DEFAULT 0,
    [dteEstimated] datetime NULL,
    [dteActual] datetime NULL,
    [txtCompletion] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblProjectsProblems] (
    [strProjNumber] nvarchar(100) NULL,
    [strProblem] nvarchar(100) NULL,
    [strReportedBy] nvarchar(100) NULL,
    [dteReportedOn] datetime NULL,
    [dteResolved] datetime NULL,
    [strProblemDesc] nvarchar(255) NULL,
    [strResolution] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblProjectsResources] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strAssetCode] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [dteAssignedDate] datetime NULL,
    [dteLeftDate] datetime NULL,
    CONSTRAINT [PK_tblProjectsResources] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblProjectsStageBudgeting] (
    [intMonth] int NULL,
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL,
    [intPercentage] int NULL
)
GO

CREATE TABLE [dbo].[tblProjectsStages] (
    [strStage] nvarchar(100) NULL,
    [strParentStage] nvarchar(100) NULL,
    [dteDueDate] datetime NULL,
    [dteExpectedCloseDate] datetime NULL,
    [dteActualCloseDate] datetime NULL,
    [intPercentComplete] int NULL,
    [strProjNumber] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblProvince] (
    [strProvince] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblPurchRE] (
    [intPaidBy] int NULL,
    [strREName] nvarchar(255) NULL,
    [dteLastProcDate] datetime NULL,
    [strVendName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblReOrderDoc] (
    [dteJournalDate] datetime NULL,
    [strReference] nvarchar(100) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decTotalF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [intDept] int NULL,
    [bitCleared] bit NULL DEFAULT 0,
    [strOrdDocId] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [strCustName] nvarchar(255) NULL,
    [decDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [dteRequired] datetime NULL,
    [strShipTo] nvarchar(100) NULL,
    [decSubTotal] decimal(19,4) NULL DEFAULT 0,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [strAddInfo] nvarchar(max) NULL,
    [decSubTotalF] decimal(19,4) NULL DEFAULT 0,
    [decVATF] decimal(19,4) NULL DEFAULT 0,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strSubFormated] nvarchar(100) NULL,
    [strVATFormatted] nvarchar(100) NULL,
    [strTotFormatted] nvarchar(100) NULL,
    [decTotalCost] decimal(19,4) NULL DEFAULT 0,
    [decTotalMarkup] decimal(19,4) NULL DEFAULT 0,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmtF] decimal(19,4) NULL DEFAULT 0,
    [strDiscFormatted] nvarchar(100) NULL,
    [strStatusTypeCode] nvarchar(100) NULL,
    [bitFromProcessJob] bit NULL DEFAULT 0,
    [strProcessJobDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblReOrderDocDT] (
    [strOrdDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [decPrice] decimal(19,4) NULL DEFAULT 0,
    [strVendorName] nvarchar(255) NULL,
    [strProcessJobDocID] nvarchar(100) NULL,
    [intPJDocItemLineNo] int NULL,
    [decPurchaseQty] decimal(19,4) NULL DEFAULT 0,
    [strLocation] nvarchar(100) NULL,
    [decToOrderStockUnit] decimal(19,4) NULL DEFAULT 0,
    [decDiscountPer] decimal(19,4) NULL DEFAULT 0,
    [strLineTaxCode] nvarchar(100) NULL,
    [decLineTaxAmount] decimal(19,4) NULL DEFAULT 0,
    [decLineTotalCost] decimal(19,4) NULL DEFAULT 0,
    [decBuyToStock] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblRepackReasons] (
    [strRepackagingReasonCode] nvarchar(100) NULL,
    [strRepackagingReasonDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblRequisitionReasons] (
    [strIRReasonDesc] nvarchar(255) NULL,
    [strIRReasonCode] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblSalesOrderEDICustomers] (
    [strCustName] nvarchar(255) NULL,
    [strGLN] nvarchar(100) NULL,
    [strEDI] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblSalesOrderEDIF] (
    [strEDI] nvarchar(100) NULL,
    [intStatus] int NULL,
    [strFileName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblSalesOrderEDIOrders] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strCustomerGLN] nvarchar(100) NULL,
    [strStoreGLN] nvarchar(100) NULL,
    [blnUTrans] bit NULL DEFAULT 0,
    [strOrdDocID] nvarchar(100) NULL,
    [strEDI] nvarchar(100) NULL,
    CONSTRAINT [PK_tblSalesOrderEDIOrders] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblSalesOrderEDIs] (
    [strEDI] nvarchar(100) NULL,
    [strEDIDescription] nvarchar(255) NULL,
    [strEDISwitch] nvarchar(100) NULL,
    [strFTPAddress] nvarchar(255) NULL,
    [strFTPUser] nvarchar(100) NULL,
    [strFTPPassword] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [strGLN] nvarchar(100) NULL,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblSalesOrderReasons] (
    [strSOReasonCode] nvarchar(100) NULL,
    [strSOReasonDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblSalesPersons] (
    [strSalesName] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitIsWorkshopTechnician] bit NULL DEFAULT 0,
    [decYTDSales] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblSalesPersonsT] (
    [decPeriod1] decimal(19,4) NULL DEFAULT 0,
    [decPeriod2] decimal(19,4) NULL DEFAULT 0,
    [decPeriod3] decimal(19,4) NULL DEFAULT 0,
    [decPeriod4] decimal(19,4) NULL DEFAULT 0,
    [decPeriod5] decimal(19,4) NULL DEFAULT 0,
    [decPeriod6] decimal(19,4) NULL DEFAULT 0,
    [decPeriod7] decimal(19,4) NULL DEFAULT 0,
    [decPeriod8] decimal(19,4) NULL DEFAULT 0,
    [decPeriod9] decimal(19,4) NULL DEFAULT 0,
    [decPeriod10] decimal(19,4) NULL DEFAULT 0,
    [decPeriod11] decimal(19,4) NULL DEFAULT 0,
    [decPeriod12] decimal(19,4) NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblSalesRE] (
    [strREName] nvarchar(255) NULL,
    [dteLastProcDate] datetime NULL,
    [strCustName] nvarchar(255) NULL,
    [strSoldTo] nvarchar(100) NULL,
    [strShipTo] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [decSubTotal] decimal(19,4) NULL DEFAULT 0,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [strNotes] nvarchar(max) NULL,
    [intPaidBy] int NULL,
    [intAccount] nvarchar(100) NULL,
    [strSalesName] nvarchar(255) NULL,
    [strAddInfo] nvarchar(max) NULL,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [strPaidBy] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblSalesREDT] (
    [strREName] nvarchar(255) NULL,
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strLocation] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [decPriceEaInc] decimal(19,4) NULL DEFAULT 0,
    [strTaxCode] nvarchar(100) NULL,
    [decLineTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decLineTotInc] decimal(19,4) NULL DEFAULT 0,
    [imgTaxObj] varbinary(max) NULL,
    [intType] tinyint NULL,
    [bitAllowPrcChg] bit NULL DEFAULT 0,
    [strInvField1] nvarchar(100) NULL,
    [strInvField2] nvarchar(100) NULL,
    [strInvField3] nvarchar(100) NULL,
    [strInvField4] nvarchar(100) NULL,
    [strInvField5] nvarchar(100) NULL,
    [strInvField6] nvarchar(100) NULL,
    [strLineField1] nvarchar(100) NULL,
    [strLineField2] nvarchar(100) NULL,
    [strLineField3] nvarchar(100) NULL,
    [strLineField4] nvarchar(100) NULL,
    [strLineField5] nvarchar(100) NULL,
    [strLineField6] nvarchar(100) NULL,
    [strLineField7] nvarchar(100) NULL,
    [strLineField8] nvarchar(100) NULL,
    [strLineField9] nvarchar(100) NULL,
    [strLineField10] nvarchar(100) NULL,
    [strLineField11] nvarchar(100) NULL,
    [strLineField12] nvarchar(100) NULL,
    [decLineDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [decLineDiscAmt] decimal(19,4) NULL DEFAULT 0,
    [decStockQty] decimal(19,4) NULL DEFAULT 0,
    [strStockUnit] nvarchar(100) NULL,
    [decSellFromStock] decimal(19,4) NULL DEFAULT 0,
    [strSalesName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblSerialNumberTracking] (
    [strPartNumber] nvarchar(100) NULL,
    [intStatus] int NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strSerialNumber] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [strLocation] nvarchar(100) NULL,
    [decQty] decimal(19,4) NULL DEFAULT 0,
    [strUserName] nvarchar(255) NULL,
    [dteUpdatedDate] datetime NULL,
    [strDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [bitExpiryDate] bit NULL DEFAULT 0,
    [dteExpiryDate] nvarchar(100) NULL,
    [lngBinID] bigint NULL,
    [dteRowUpdated] datetime NULL,
    [strLocName] nvarchar(255) NULL,
    CONSTRAINT [PK_tblSerialNumberTracking] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblServiceTypes] (
    [strServiceTypeCode] nvarchar(100) NULL,
    [strServiceTypeDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblShipments] (
    [strShpDocID] nvarchar(100) NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [dteRequired] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strCustName] nvarchar(255) NULL,
    [strSoldTo] nvarchar(100) NULL,
    [strShipTo] nvarchar(100) NULL,
    [strReference] nvarchar(100) NULL,
    [bitHistoryTrans] bit NULL DEFAULT 0,
    [strNotes] nvarchar(max) NULL,
    [strTrackingNo] nvarchar(100) NULL,
    [strWayBillNo] nvarchar(100) NULL,
    [bitPrinted] bit NULL DEFAULT 0,
    [bitEmailed] bit NULL DEFAULT 0,
    [decTotalValue] decimal(19,4) NULL DEFAULT 0,
    [decVolW] decimal(19,4) NULL DEFAULT 0,
    [decVolH] decimal(19,4) NULL DEFAULT 0,
    [decVolD] decimal(19,4) NULL DEFAULT 0,
    [decCuVol] decimal(19,4) NULL DEFAULT 0,
    [decWeight] decimal(19,4) NULL DEFAULT 0,
    [strType] nvarchar(100) NULL,
    [bitCustMultiple] bit NULL DEFAULT 0,
    [strDelRouteCode] nvarchar(100) NULL,
    [strDelVehicleCode] nvarchar(100) NULL,
    [strDelDriverCode] nvarchar(100) NULL,
    [decVolumetricWeight] decimal(19,4) NULL DEFAULT 0,
    [decFactor] decimal(19,4) NULL DEFAULT 0,
    [strUnitOfMeasure] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblShipmentsDT] (
    [strShpDocID] nvarchar(100) NULL,
    [strInvDocID] nvarchar(100) NULL,
    [intLineNo] int NULL,
    [strPartNumber] nvarchar(100) NULL,
    [strPartDesc] nvarchar(255) NULL,
    [decInvQty] decimal(19,4) NULL DEFAULT 0,
    [decInvRemQty] decimal(19,4) NULL DEFAULT 0,
    [strUnit] nvarchar(100) NULL,
    [decShpQty] decimal(19,4) NULL DEFAULT 0,
    [decPriceEaExc] decimal(19,4) NULL DEFAULT 0,
    [decPriceEaInc] decimal(19,4) NULL DEFAULT 0,
    [decTotalValueExc] decimal(19,4) NULL DEFAULT 0,
    [decTotalValueInc] decimal(19,4) NULL DEFAULT 0,
    [strReference] nvarchar(100) NULL,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL,
    [strField7] nvarchar(100) NULL,
    [strField8] nvarchar(100) NULL,
    [strField9] nvarchar(100) NULL,
    [strField10] nvarchar(100) NULL,
    [strField11] nvarchar(100) NULL,
    [strField12] nvarchar(100) NULL,
    [dteField13] datetime NULL,
    [dteField14] datetime NULL,
    [strInvField1] nvarchar(100) NULL,
    [strInvField2] nvarchar(100) NULL,
    [strInvField3] nvarchar(100) NULL,
    [strInvField4] nvarchar(100) NULL,
    [strInvField5] nvarchar(100) NULL,
    [strInvField6] nvarchar(100) NULL,
    [strLineField1] nvarchar(100) NULL,
    [strLineField2] nvarchar(100) NULL,
    [strLineField3] nvarchar(100) NULL,
    [strLineField4] nvarchar(100) NULL,
    [strLineField5] nvarchar(100) NULL,
    [strLineField6] nvarchar(100) NULL,
    [strLineField7] nvarchar(100) NULL,
    [strLineField8] nvarchar(100) NULL,
    [strLineField9] nvarchar(100) NULL,
    [strLineField10] nvarchar(100) NULL,
    [strLineField11] nvarchar(100) NULL,
    [strLineField12] nvarchar(100) NULL,
    [strCustName] nvarchar(255) NULL,
    [strSoldTo] nvarchar(100) NULL,
    [strShipTo] nvarchar(100) NULL,
    [strNotes] nvarchar(max) NULL,
    [intSeqNo] int NULL
)
GO

CREATE TABLE [dbo].[tblStatusTypes] (
    [strStatusTypeCode] nvarchar(100) NULL,
    [strStatusTypeDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [dteRowUpdated] datetime NULL
)
GO

CREATE TABLE [dbo].[tblTax] (
    [dteJournalDate] datetime NULL,
    [lngJournalID] bigint NULL,
    [strInvOrPayID] nvarchar(100) NULL,
    [decVATF] decimal(19,4) NULL DEFAULT 0,
    [decVAT] decimal(19,4) NULL DEFAULT 0,
    [strDocNumber] nvarchar(100) NULL,
    [decTotal] decimal(19,4) NULL DEFAULT 0,
    [intModule] int NULL,
    [intType] tinyint NULL,
    [strVendCustName] nvarchar(255) NULL,
    [lngTaxID] bigint NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblTaxAllocations] (
    [lngTaxID] bigint NULL,
    [decAllocatedAmt] decimal(19,4) NULL DEFAULT 0,
    [decUnAllocatedAmt] decimal(19,4) NULL DEFAULT 0,
    [decAllocatedAmtToDate] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblTaxDef] (
    [strTaxName] nvarchar(255) NOT NULL,
    [intPurchAcct] nvarchar(50) NULL,
    [intSalesAcct] nvarchar(50) NULL,
    [dteSystemDate] datetime NULL
)
GO

CREATE TABLE [dbo].[tblTaxDT] (
    [strTaxName] nvarchar(255) NULL,
    [intStatus] int NULL,
    [bitRefundable] bit NULL DEFAULT 0,
    [intType] tinyint NULL,
    [decAmtSubTax] decimal(19,4) NULL DEFAULT 0,
    [decTaxAmt] decimal(19,4) NULL DEFAULT 0,
    [decTotOthTax] decimal(19,4) NULL DEFAULT 0,
    [lngTaxID] bigint NULL,
    [intLine] int NULL,
    [strTaxCode] nvarchar(100) NULL,
    [strCurrency] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblTempManBOM] (
    [intType] tinyint NULL,
    [strCompNumber] nvarchar(100) NULL,
    [strCompDesc] nvarchar(255) NULL,
    [strWCCode] nvarchar(100) NULL,
    [strWareHouse] nvarchar(100) NULL,
    [decEconQty] decimal(19,4) NULL DEFAULT 0,
    [decEconAmount] decimal(19,4) NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblTenderTypes] (
    [strName] nvarchar(255) NULL,
    [strDescription] nvarchar(255) NULL,
    [intGLNumber] nvarchar(50) NULL,
    [bitInActive] bit NULL DEFAULT 0,
    [bitAccount] bit NULL DEFAULT 0,
    [intDisplayOrder] int NULL,
    [bitCashGuardIntegration] bit NULL DEFAULT 0,
    [bitSalesInvoice] bit NULL DEFAULT 0,
    [bitCashbookIntegration] bit NULL DEFAULT 0,
    [strIPAddress] nvarchar(255) NULL,
    [intPortNum] int NULL,
    [bitFEFTPrintMerchantCopy] bit NULL DEFAULT 0,
    [strPEDId] nvarchar(100) NULL,
    [bitEFTIntegration] bit NULL DEFAULT 0,
    [bitLayBy] bit NULL DEFAULT 0,
    [bitFEFTIntegration] bit NULL DEFAULT 0,
    [bitMGAIntegration] bit NULL DEFAULT 0,
    [strMerchantId] nvarchar(255) NULL,
    [strServerUrl] nvarchar(255) NULL,
    [strTradeRootServer] nvarchar(255) NULL,
    [strMGAServerUrl] nvarchar(255) NULL,
    [strMGAUsername] nvarchar(255) NULL,
    [strMGAPassword] nvarchar(255) NULL,
    [strFEFTMerchantId] nvarchar(255) NULL,
    [intEFTPort] int NULL,
    [intTimeoutPeriod] int NULL,
    [bitPrintMerchantCopy] bit NULL DEFAULT 0,
    [bitOpenCashDrawer] bit NULL DEFAULT 0,
    [bitFEFTMobileNumberRequired] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblTerms] (
    [strTerm] nvarchar(100) NULL,
    [intAllowedIn] int NULL,
    [intNetDue] int NULL,
    [intNetCalcBy] int NULL,
    [decSettleDisc] decimal(19,4) NULL DEFAULT 0,
    [intSettleDays] int NULL,
    [intSettleCalcBy] int NULL,
    [intStatCalculated] int NULL,
    [bitCOD] bit NULL DEFAULT 0,
    [bitDefCustomers] bit NULL DEFAULT 0,
    [bitDefVendors] bit NULL DEFAULT 0,
    [intTermType] int NULL,
    [intCalCalcBy] int NULL,
    [intISMonths] int NULL,
    [bitIsHP] bit NULL DEFAULT 0,
    [col16] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblToDo] (
    [strTitle] nvarchar(100) NULL,
    [dteDateDue] datetime NULL,
    [strAssUser] nvarchar(100) NULL,
    [intStatus] int NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strEntUser] nvarchar(100) NULL,
    [intModule] int NULL,
    [strBody] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblTradeDiscMatrix] (
    [strMatrixTypeCopy] nvarchar(100) NULL,
    [col2] nvarchar(255) NULL,
    [col3] nvarchar(255) NULL,
    [col4] nvarchar(255) NULL,
    [col5] nvarchar(255) NULL,
    [strMatrixType] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitApplyDisc] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblTradeDiscMatrixTypes] (
    [dteStartDate] datetime NULL,
    [dteFinishDate] datetime NULL,
    [strMatrixType] nvarchar(100) NULL,
    [uidMatrixID] uniqueidentifier NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblTradeDiscMatrixTypesDT] (
    [decValueFROM] decimal(19,4) NULL DEFAULT 0,
    [decValueTo] decimal(19,4) NULL DEFAULT 0,
    [decDiscPerc] decimal(19,4) NULL DEFAULT 0,
    [uidMatrixID] uniqueidentifier NULL,
    [strPartNumber] nvarchar(100) NULL,
    [intType] tinyint NULL,
    [intLineNo] int NULL
)
GO

CREATE TABLE [dbo].[tblTradeDiscTracking] (
    [lngTrackID] bigint NULL,
    [strMatrixType] nvarchar(100) NULL,
    [dteUpdatedDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [intType] tinyint NULL,
    [decDiscValueFrom] decimal(19,4) NULL DEFAULT 0,
    [decDiscValueTo] decimal(19,4) NULL DEFAULT 0,
    [decValueFrom] decimal(19,4) NULL DEFAULT 0,
    [decValueTo] decimal(19,4) NULL DEFAULT 0,
    [uidMatrixID] uniqueidentifier NULL
)
GO

CREATE TABLE [dbo].[tblUsersCubeViews] (
    [strUserName] nvarchar(255) NULL,
    [strCubeName] nvarchar(255) NULL,
    [strViewName] nvarchar(255) NULL,
    [blnIsActive] bit NULL DEFAULT 0,
    [strViewDefinition] nvarchar(100) NULL,
    [blnIsAvailable] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblUtilityAccounts] (
    [intGLNumber] nvarchar(50) NULL,
    [intPPGLNumber] int NULL
)
GO

CREATE TABLE [dbo].[tblUtilityAccountSets] (
    [strAcctSet] nvarchar(100) NULL,
    [blnService] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblUtilityAccountSetsUnassigned] (
    [strAcctSet] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblUtilityCustomers] (
    [strCustName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblUtilityPervCustomerMaster] (
    [bitEvo] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblUtilityPervSupplierMaster] (
    [bitEvo] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblUtilitySalesPersons] (
    [strCode] nvarchar(100) NULL,
    [strSalesName] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblUtilitySetupConnection] (
    [strUser] nvarchar(100) NULL,
    [strName] nvarchar(255) NULL,
    [strType] nvarchar(100) NULL,
    [strPassword] nvarchar(100) NULL,
    [strCompany] nvarchar(100) NULL,
    [strServerName] nvarchar(255) NULL,
    [bitEvo] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblUtilityTaxDef] (
    [strTaxName] nvarchar(255) NULL,
    [intPurchAcct] nvarchar(50) NULL,
    [intSalesAcct] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[tblUtilityTerms] (
    [strPPTerm] nvarchar(100) NULL,
    [strTerm] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblUtilityVendors] (
    [strVendName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblValueBased] (
    [strValueBased] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [bitApplyItem] bit NULL DEFAULT 0,
    [bitApplyTax] bit NULL DEFAULT 0,
    [col6] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblValueBasedPricing] (
    [uidValueBasedID] uniqueidentifier NULL,
    [strValueBased] nvarchar(100) NULL,
    [dteStartDate] datetime NULL,
    [dteFinishDate] datetime NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblValueBasedPricingDT] (
    [uidValueBasedID] uniqueidentifier NULL,
    [intType] tinyint NULL,
    [intLineNo] int NULL,
    [strCategory] nvarchar(100) NULL,
    [decValueFrom] decimal(19,4) NULL DEFAULT 0,
    [decValueTo] decimal(19,4) NULL DEFAULT 0,
    [decSpecialValue] decimal(19,4) NULL DEFAULT 0,
    [strPartNumber] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblValueBasedTracking] (
    [strValueBased] nvarchar(100) NULL,
    [dteUpdatedDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [intType] tinyint NULL,
    [strCategoryFrom] nvarchar(100) NULL,
    [strCategoryTo] nvarchar(100) NULL,
    [decSpecialValueFrom] decimal(19,4) NULL DEFAULT 0,
    [decSpecialValueTo] decimal(19,4) NULL DEFAULT 0,
    [decValueFrom] decimal(19,4) NULL DEFAULT 0,
    [decValueTo] decimal(19,4) NULL DEFAULT 0,
    [uidValueBasedID] uniqueidentifier NULL
)
GO

CREATE TABLE [dbo].[tblVendECom] (
    [strVendName] nvarchar(255) NULL,
    [intErpSystem] int NULL,
    [strURL] nvarchar(100) NULL,
    [strERPAccountNo] nvarchar(100) NULL,
    [strERPPassword] nvarchar(100) NULL,
    [strCustName] nvarchar(255) NULL,
    [strCustPassword] nvarchar(100) NULL,
    [bitSyncInventory] bit NULL DEFAULT 0,
    [bitSyncInvBOM] bit NULL DEFAULT 0,
    [bitSyncInvPrice] bit NULL DEFAULT 0,
    [bitSyncCustomers] bit NULL DEFAULT 0,
    [bitSyncPO] bit NULL DEFAULT 0,
    [bitSyncAR] bit NULL DEFAULT 0,
    [bitEnablePOeSubmit] bit NULL DEFAULT 0,
    [bitEnableDSeSubmit] bit NULL DEFAULT 0,
    [bitEnableGRVeSubmit] bit NULL DEFAULT 0,
    [bitEnablePReSubmit] bit NULL DEFAULT 0,
    [strCompanyName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblVendorCat] (
    [strVendCategory] nvarchar(100) NULL,
    [strDesc] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblVendorCatSec] (
    [strVendCategory] nvarchar(100) NULL,
    [strUserName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblVendorEx] (
    [strVendName] nvarchar(255) NULL,
    [strTaxName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblVendorExWT] (
    [strVendName] nvarchar(255) NULL,
    [strTaxName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblVendorF] (
    [strVendName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblVendPay] (
    [bitFromInvPaymt] bit NULL DEFAULT 0,
    [lngVendPayID] bigint NULL,
    [lngJourID] bigint NULL,
    [strSource] nvarchar(100) NULL,
    [strComment] nvarchar(max) NULL,
    [dteJournalDate] datetime NULL,
    [dteSystemDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strCurrency] nvarchar(100) NULL,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [strBankCurrency] nvarchar(100) NULL,
    [intPayBy] int NULL,
    [strVendName] nvarchar(255) NULL,
    [intBankAcct] int NULL,
    [strPaidBy] nvarchar(100) NULL,
    [decDeposit] decimal(19,4) NULL DEFAULT 0,
    [decDepositF] decimal(19,4) NULL DEFAULT 0,
    [intDept] int NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [blnForeignBank] bit NULL DEFAULT 0,
    [decBankExchange] decimal(19,4) NULL DEFAULT 0,
    [decBankAmount] decimal(19,4) NULL DEFAULT 0,
    [decBankAmountF] decimal(19,4) NULL DEFAULT 0,
    [strReference] nvarchar(100) NULL,
    [strWHTaxCode] nvarchar(100) NULL,
    [decWHPerc] decimal(19,4) NULL DEFAULT 0,
    [decWHAmt] decimal(19,4) NULL DEFAULT 0,
    [decWHAmtF] decimal(19,4) NULL DEFAULT 0,
    [bitReversed] bit NULL DEFAULT 0,
    [bitReversal] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblVendPayApproval] (
    [dteJournalDate] datetime NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [lngVendPayApprovalID] bigint NULL,
    [strVendName] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblVendPayApprovalDT] (
    [strInvPDocID] nvarchar(100) NULL,
    [decOrgAmount] decimal(19,4) NULL DEFAULT 0,
    [decDiscount] decimal(19,4) NULL DEFAULT 0,
    [decDiscountF] decimal(19,4) NULL DEFAULT 0,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [decAmountF] decimal(19,4) NULL DEFAULT 0,
    [lngVendPayApprovalID] bigint NULL,
    [bitPaid] bit NULL DEFAULT 0,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [lngVendPayApprovalLineID] bigint NULL,
    CONSTRAINT [PK_tblVendPayApprovalDT] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblVendTrans] (
    [lngVendTrID] bigint NULL,
    [strVendName] nvarchar(255) NULL,
    [dteSystemDate] datetime NULL,
    [dteJournalDate] datetime NULL,
    [strUserName] nvarchar(255) NULL,
    [strInvPDocID] nvarchar(100) NULL,
    [strInvDepNumber] nvarchar(100) NULL,
    [strPoNumber] nvarchar(100) NULL,
    [intTransType] int NULL,
    [decInvAmount] decimal(19,4) NULL DEFAULT 0,
    [decInvAmountF] decimal(19,4) NULL DEFAULT 0,
    [strCurrency] nvarchar(100) NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decExchange] decimal(19,4) NULL DEFAULT 0,
    [bitDocReRated] bit NULL DEFAULT 0,
    [dteReRated] datetime NULL,
    [decReRateCumltveValue] decimal(19,4) NULL DEFAULT 0,
    [bitSettled] bit NULL DEFAULT 0,
    [decDiscAvail] decimal(19,4) NULL DEFAULT 0,
    [decDiscAvailF] decimal(19,4) NULL DEFAULT 0,
    [dteDiscExpires] datetime NULL,
    [dteDueDate] datetime NULL,
    [strJEDocID] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblVendTransDT] (
    [lngVendPayID] bigint NULL,
    [decAmount] decimal(19,4) NULL DEFAULT 0,
    [lngVendTrID] bigint NULL,
    [bitReversed] bit NULL DEFAULT 0,
    [decAmountF] decimal(19,4) NULL DEFAULT 0,
    [dteJournalDate] datetime NULL,
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [intTransType] int NULL,
    [bitIsForeign] bit NULL DEFAULT 0,
    [decAmtOwingAtTime] decimal(19,4) NULL DEFAULT 0,
    [decAmtOwingAtTimeF] decimal(19,4) NULL DEFAULT 0,
    CONSTRAINT [PK_tblVendTransDT] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblVoucherCodes] (
    [decRetailValue] decimal(19,4) NULL DEFAULT 0,
    [strVendorName] nvarchar(255) NULL,
    [strWindow] nvarchar(100) NULL,
    [strValue] nvarchar(100) NULL,
    [strVoucherCode] nvarchar(100) NULL,
    [strDescription] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblWSOrderDocDTPrj] (
    [strProjNumber] nvarchar(100) NULL,
    [strStage] nvarchar(100) NULL,
    [strOrdDocID] nvarchar(100) NULL,
    [intLineNo] int NULL
)
GO

-- ===========================================================================================
-- 007 RennoLia: accounts, dimension profiles, inventory
-- ===========================================================================================

CREATE PROCEDURE [dbo].[GetAlltblAccounts]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT a.*, c.[strCurrName], c.[strCurrSymbol], c.[bitTrailingSymb], c.[strThousSymb], c.[strDecSymb], c.[intDecimals], c.[strCentsName], c.[bitHome]
    FROM [dbo].[tblAccounts] a LEFT JOIN [dbo].[tblCurrency] c ON c.[strCurrency] = a.[strCurrency]
    ORDER BY a.[intGLNumber];
END
GO

CREATE PROCEDURE [dbo].[GettblAccountsByCriteria]
    @intGLNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intAccType int = NULL,
    @intGroupCode int = NULL,
    @intAccClass int = NULL,
    @bitInactive bit = NULL,
    @decOpenBalance decimal(19,4) = NULL,
    @decBalance decimal(19,4) = NULL,
    @decLYOpenBalance decimal(19,4) = NULL,
    @decLYEndBalance decimal(19,4) = NULL,
    @bitBank bit = NULL,
    @bitRecon bit = NULL,
    @bitInventory bit = NULL,
    @bitBudget bit = NULL,
    @bitUsed bit = NULL,
    @bitUsedLY bit = NULL,
    @bitLinkREarnings bit = NULL,
    @bitLinkCEarnings bit = NULL,
    @bitLinkAP bit = NULL,
    @bitLinkPurDisc bit = NULL,
    @bitLinkAR bit = NULL,
    @bitLinkSalesDisc bit = NULL,
    @bitLinkAssCosts bit = NULL,
    @bitLinkAdjWriteOff bit = NULL,
    @bitIsLinkedAccount bit = NULL,
    @bitDefBank bit = NULL,
    @bitLinkDeposit bit = NULL,
    @bitLinkPrePay bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @bitLinkExc bit = NULL,
    @bitAllowCenters bit = NULL,
    @intCheqNumber bigint = NULL,
    @strCurrency nvarchar(10) = NULL,
    @decOpenBalanceF decimal(19,4) = NULL,
    @decBalanceF decimal(19,4) = NULL,
    @decLYOpenBalanceF decimal(19,4) = NULL,
    @decLYEndBalanceF decimal(19,4) = NULL,
    @bitLinkGRV bit = NULL,
    @bitLinkAddCost bit = NULL,
    @bitLinkDelAdvice bit = NULL,
    @bitLinkWIP bit = NULL,
    @bitLinkManStandardCost bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT a.*, c.[strCurrName], c.[strCurrSymbol], c.[bitTrailingSymb], c.[strThousSymb], c.[strDecSymb], c.[intDecimals], c.[strCentsName], c.[bitHome]
    FROM [dbo].[tblAccounts] a LEFT JOIN [dbo].[tblCurrency] c ON c.[strCurrency] = a.[strCurrency]
    WHERE (@intGLNumber IS NULL OR @intGLNumber = '' OR a.[intGLNumber] LIKE @intGLNumber + '%')
      AND (@strDesc IS NULL OR @strDesc = '' OR a.[strDesc] LIKE '%' + @strDesc + '%')
      AND (@strField1 IS NULL OR @strField1 = '' OR a.[strField1] LIKE '%' + @strField1 + '%')
      AND (@strField2 IS NULL OR @strField2 = '' OR a.[strField2] LIKE '%' + @strField2 + '%')
      AND (@strField3 IS NULL OR @strField3 = '' OR a.[strField3] LIKE '%' + @strField3 + '%')
      AND (@strField4 IS NULL OR @strField4 = '' OR a.[strField4] LIKE '%' + @strField4 + '%')
      AND (@strField5 IS NULL OR @strField5 = '' OR a.[strField5] LIKE '%' + @strField5 + '%')
      AND (@strField6 IS NULL OR @strField6 = '' OR a.[strField6] LIKE '%' + @strField6 + '%')
      AND (@strCurrency IS NULL OR @strCurrency = '' OR a.[strCurrency] LIKE '%' + @strCurrency + '%')
    ORDER BY a.[intGLNumber];
END
GO

CREATE PROCEDURE [dbo].[AddtblAccounts]
    @intGLNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intAccType int = NULL,
    @intGroupCode int = NULL,
    @intAccClass int = NULL,
    @bitInactive bit = NULL,
    @decOpenBalance decimal(19,4) = NULL,
    @decBalance decimal(19,4) = NULL,
    @decLYOpenBalance decimal(19,4) = NULL,
    @decLYEndBalance decimal(19,4) = NULL,
    @bitBank bit = NULL,
    @bitRecon bit = NULL,
    @bitInventory bit = NULL,
    @bitBudget bit = NULL,
    @bitUsed bit = NULL,
    @bitUsedLY bit = NULL,
    @bitLinkREarnings bit = NULL,
    @bitLinkCEarnings bit = NULL,
    @bitLinkAP bit = NULL,
    @bitLinkPurDisc bit = NULL,
    @bitLinkAR bit = NULL,
    @bitLinkSalesDisc bit = NULL,
    @bitLinkAssCosts bit = NULL,
    @bitLinkAdjWriteOff bit = NULL,
    @bitIsLinkedAccount bit = NULL,
    @bitDefBank bit = NULL,
    @bitLinkDeposit bit = NULL,
    @bitLinkPrePay bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @bitLinkExc bit = NULL,
    @bitAllowCenters bit = NULL,
    @intCheqNumber bigint = NULL,
    @strCurrency nvarchar(10) = NULL,
    @decOpenBalanceF decimal(19,4) = NULL,
    @decBalanceF decimal(19,4) = NULL,
    @decLYOpenBalanceF decimal(19,4) = NULL,
    @decLYEndBalanceF decimal(19,4) = NULL,
    @bitLinkGRV bit = NULL,
    @bitLinkAddCost bit = NULL,
    @bitLinkDelAdvice bit = NULL,
    @bitLinkWIP bit = NULL,
    @bitLinkManStandardCost bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblAccounts] ([intGLNumber], [strDesc], [intAccType], [intGroupCode], [intAccClass], [bitInactive], [decOpenBalance], [decBalance], [decLYOpenBalance], [decLYEndBalance], [bitBank], [bitRecon], [bitInventory], [bitBudget], [bitUsed], [bitUsedLY], [bitLinkREarnings], [bitLinkCEarnings], [bitLinkAP], [bitLinkPurDisc], [bitLinkAR], [bitLinkSalesDisc], [bitLinkAssCosts], [bitLinkAdjWriteOff], [bitIsLinkedAccount], [bitDefBank], [bitLinkDeposit], [bitLinkPrePay], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [bitLinkExc], [bitAllowCenters], [intCheqNumber], [strCurrency], [decOpenBalanceF], [decBalanceF], [decLYOpenBalanceF], [decLYEndBalanceF], [bitLinkGRV], [bitLinkAddCost], [bitLinkDelAdvice], [bitLinkWIP], [bitLinkManStandardCost])
    VALUES (@intGLNumber, @strDesc, @intAccType, @intGroupCode, @intAccClass, @bitInactive, @decOpenBalance, @decBalance, @decLYOpenBalance, @decLYEndBalance, @bitBank, @bitRecon, @bitInventory, @bitBudget, @bitUsed, @bitUsedLY, @bitLinkREarnings, @bitLinkCEarnings, @bitLinkAP, @bitLinkPurDisc, @bitLinkAR, @bitLinkSalesDisc, @bitLinkAssCosts, @bitLinkAdjWriteOff, @bitIsLinkedAccount, @bitDefBank, @bitLinkDeposit, @bitLinkPrePay, @strField1, @strField2, @strField3, @strField4, @strField5, @strField6, @bitLinkExc, @bitAllowCenters, @intCheqNumber, @strCurrency, @decOpenBalanceF, @decBalanceF, @decLYOpenBalanceF, @decLYEndBalanceF, @bitLinkGRV, @bitLinkAddCost, @bitLinkDelAdvice, @bitLinkWIP, @bitLinkManStandardCost);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[UpdatetblAccounts]
    @intGLNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intAccType int = NULL,
    @intGroupCode int = NULL,
    @intAccClass int = NULL,
    @bitInactive bit = NULL,
    @decOpenBalance decimal(19,4) = NULL,
    @decBalance decimal(19,4) = NULL,
    @decLYOpenBalance decimal(19,4) = NULL,
    @decLYEndBalance decimal(19,4) = NULL,
    @bitBank bit = NULL,
    @bitRecon bit = NULL,
    @bitInventory bit = NULL,
    @bitBudget bit = NULL,
    @bitUsed bit = NULL,
    @bitUsedLY bit = NULL,
    @bitLinkREarnings bit = NULL,
    @bitLinkCEarnings bit = NULL,
    @bitLinkAP bit = NULL,
    @bitLinkPurDisc bit = NULL,
    @bitLinkAR bit = NULL,
    @bitLinkSalesDisc bit = NULL,
    @bitLinkAssCosts bit = NULL,
    @bitLinkAdjWriteOff bit = NULL,
    @bitIsLinkedAccount bit = NULL,
    @bitDefBank bit = NULL,
    @bitLinkDeposit bit = NULL,
    @bitLinkPrePay bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @bitLinkExc bit = NULL,
    @bitAllowCenters bit = NULL,
    @intCheqNumber bigint = NULL,
    @strCurrency nvarchar(10) = NULL,
    @decOpenBalanceF decimal(19,4) = NULL,
    @decBalanceF decimal(19,4) = NULL,
    @decLYOpenBalanceF decimal(19,4) = NULL,
    @decLYEndBalanceF decimal(19,4) = NULL,
    @bitLinkGRV bit = NULL,
    @bitLinkAddCost bit = NULL,
    @bitLinkDelAdvice bit = NULL,
    @bitLinkWIP bit = NULL,
    @bitLinkManStandardCost bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    UPDATE [dbo].[tblAccounts] SET
        [strDesc] = @strDesc,
        [intAccType] = @intAccType,
        [intGroupCode] = @intGroupCode,
        [intAccClass] = @intAccClass,
        [bitInactive] = @bitInactive,
        [decOpenBalance] = @decOpenBalance,
        [decBalance] = @decBalance,
        [decLYOpenBalance] = @decLYOpenBalance,
        [decLYEndBalance] = @decLYEndBalance,
        [bitBank] = @bitBank,
        [bitRecon] = @bitRecon,
        [bitInventory] = @bitInventory,
        [bitBudget] = @bitBudget,
        [bitUsed] = @bitUsed,
        [bitUsedLY] = @bitUsedLY,
        [bitLinkREarnings] = @bitLinkREarnings,
        [bitLinkCEarnings] = @bitLinkCEarnings,
        [bitLinkAP] = @bitLinkAP,
        [bitLinkPurDisc] = @bitLinkPurDisc,
        [bitLinkAR] = @bitLinkAR,
        [bitLinkSalesDisc] = @bitLinkSalesDisc,
        [bitLinkAssCosts] = @bitLinkAssCosts,
        [bitLinkAdjWriteOff] = @bitLinkAdjWriteOff,
        [bitIsLinkedAccount] = @bitIsLinkedAccount,
        [bitDefBank] = @bitDefBank,
        [bitLinkDeposit] = @bitLinkDeposit,
        [bitLinkPrePay] = @bitLinkPrePay,
        [strField1] = @strField1,
        [strField2] = @strField2,
        [strField3] = @strField3,
        [strField4] = @strField4,
        [strField5] = @strField5,
        [strField6] = @strField6,
        [bitLinkExc] = @bitLinkExc,
        [bitAllowCenters] = @bitAllowCenters,
        [intCheqNumber] = @intCheqNumber,
        [strCurrency] = @strCurrency,
        [decOpenBalanceF] = @decOpenBalanceF,
        [decBalanceF] = @decBalanceF,
        [decLYOpenBalanceF] = @decLYOpenBalanceF,
        [decLYEndBalanceF] = @decLYEndBalanceF,
        [bitLinkGRV] = @bitLinkGRV,
        [bitLinkAddCost] = @bitLinkAddCost,
        [bitLinkDelAdvice] = @bitLinkDelAdvice,
        [bitLinkWIP] = @bitLinkWIP,
        [bitLinkManStandardCost] = @bitLinkManStandardCost
    WHERE [intGLNumber] = @intGLNumber;
END
GO

CREATE PROCEDURE [dbo].[DeletetblAccounts]
    @intGLNumber nvarchar(50) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[tblAccounts] WHERE [intGLNumber] = @intGLNumber;
END
GO

CREATE PROCEDURE [dbo].[AddUpdatetblAccounts]
    @intGLNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intAccType int = NULL,
    @intGroupCode int = NULL,
    @intAccClass int = NULL,
    @bitInactive bit = NULL,
    @decOpenBalance decimal(19,4) = NULL,
    @decBalance decimal(19,4) = NULL,
    @decLYOpenBalance decimal(19,4) = NULL,
    @decLYEndBalance decimal(19,4) = NULL,
    @bitBank bit = NULL,
    @bitRecon bit = NULL,
    @bitInventory bit = NULL,
    @bitBudget bit = NULL,
    @bitUsed bit = NULL,
    @bitUsedLY bit = NULL,
    @bitLinkREarnings bit = NULL,
    @bitLinkCEarnings bit = NULL,
    @bitLinkAP bit = NULL,
    @bitLinkPurDisc bit = NULL,
    @bitLinkAR bit = NULL,
    @bitLinkSalesDisc bit = NULL,
    @bitLinkAssCosts bit = NULL,
    @bitLinkAdjWriteOff bit = NULL,
    @bitIsLinkedAccount bit = NULL,
    @bitDefBank bit = NULL,
    @bitLinkDeposit bit = NULL,
    @bitLinkPrePay bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @bitLinkExc bit = NULL,
    @bitAllowCenters bit = NULL,
    @intCheqNumber bigint = NULL,
    @strCurrency nvarchar(10) = NULL,
    @decOpenBalanceF decimal(19,4) = NULL,
    @decBalanceF decimal(19,4) = NULL,
    @decLYOpenBalanceF decimal(19,4) = NULL,
    @decLYEndBalanceF decimal(19,4) = NULL,
    @bitLinkGRV bit = NULL,
    @bitLinkAddCost bit = NULL,
    @bitLinkDelAdvice bit = NULL,
    @bitLinkWIP bit = NULL,
    @bitLinkManStandardCost bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF EXISTS (SELECT 1 FROM [dbo].[tblAccounts] WHERE [intGLNumber] = @intGLNumber)
        UPDATE [dbo].[tblAccounts] SET
        [strDesc] = @strDesc,
        [intAccType] = @intAccType,
        [intGroupCode] = @intGroupCode,
        [intAccClass] = @intAccClass,
        [bitInactive] = @bitInactive,
        [decOpenBalance] = @decOpenBalance,
        [decBalance] = @decBalance,
        [decLYOpenBalance] = @decLYOpenBalance,
        [decLYEndBalance] = @decLYEndBalance,
        [bitBank] = @bitBank,
        [bitRecon] = @bitRecon,
        [bitInventory] = @bitInventory,
        [bitBudget] = @bitBudget,
        [bitUsed] = @bitUsed,
        [bitUsedLY] = @bitUsedLY,
        [bitLinkREarnings] = @bitLinkREarnings,
        [bitLinkCEarnings] = @bitLinkCEarnings,
        [bitLinkAP] = @bitLinkAP,
        [bitLinkPurDisc] = @bitLinkPurDisc,
        [bitLinkAR] = @bitLinkAR,
        [bitLinkSalesDisc] = @bitLinkSalesDisc,
        [bitLinkAssCosts] = @bitLinkAssCosts,
        [bitLinkAdjWriteOff] = @bitLinkAdjWriteOff,
        [bitIsLinkedAccount] = @bitIsLinkedAccount,
        [bitDefBank] = @bitDefBank,
        [bitLinkDeposit] = @bitLinkDeposit,
        [bitLinkPrePay] = @bitLinkPrePay,
        [strField1] = @strField1,
        [strField2] = @strField2,
        [strField3] = @strField3,
        [strField4] = @strField4,
        [strField5] = @strField5,
        [strField6] = @strField6,
        [bitLinkExc] = @bitLinkExc,
        [bitAllowCenters] = @bitAllowCenters,
        [intCheqNumber] = @intCheqNumber,
        [strCurrency] = @strCurrency,
        [decOpenBalanceF] = @decOpenBalanceF,
        [decBalanceF] = @decBalanceF,
        [decLYOpenBalanceF] = @decLYOpenBalanceF,
        [decLYEndBalanceF] = @decLYEndBalanceF,
        [bitLinkGRV] = @bitLinkGRV,
        [bitLinkAddCost] = @bitLinkAddCost,
        [bitLinkDelAdvice] = @bitLinkDelAdvice,
        [bitLinkWIP] = @bitLinkWIP,
        [bitLinkManStandardCost] = @bitLinkManStandardCost
        WHERE [intGLNumber] = @intGLNumber;
    ELSE
        INSERT INTO [dbo].[tblAccounts] ([intGLNumber], [strDesc], [intAccType], [intGroupCode], [intAccClass], [bitInactive], [decOpenBalance], [decBalance], [decLYOpenBalance], [decLYEndBalance], [bitBank], [bitRecon], [bitInventory], [bitBudget], [bitUsed], [bitUsedLY], [bitLinkREarnings], [bitLinkCEarnings], [bitLinkAP], [bitLinkPurDisc], [bitLinkAR], [bitLinkSalesDisc], [bitLinkAssCosts], [bitLinkAdjWriteOff], [bitIsLinkedAccount], [bitDefBank], [bitLinkDeposit], [bitLinkPrePay], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [bitLinkExc], [bitAllowCenters], [intCheqNumber], [strCurrency], [decOpenBalanceF], [decBalanceF], [decLYOpenBalanceF], [decLYEndBalanceF], [bitLinkGRV], [bitLinkAddCost], [bitLinkDelAdvice], [bitLinkWIP], [bitLinkManStandardCost])
        VALUES (@intGLNumber, @strDesc, @intAccType, @intGroupCode, @intAccClass, @bitInactive, @decOpenBalance, @decBalance, @decLYOpenBalance, @decLYEndBalance, @bitBank, @bitRecon, @bitInventory, @bitBudget, @bitUsed, @bitUsedLY, @bitLinkREarnings, @bitLinkCEarnings, @bitLinkAP, @bitLinkPurDisc, @bitLinkAR, @bitLinkSalesDisc, @bitLinkAssCosts, @bitLinkAdjWriteOff, @bitIsLinkedAccount, @bitDefBank, @bitLinkDeposit, @bitLinkPrePay, @strField1, @strField2, @strField3, @strField4, @strField5, @strField6, @bitLinkExc, @bitAllowCenters, @intCheqNumber, @strCurrency, @decOpenBalanceF, @decBalanceF, @decLYOpenBalanceF, @decLYEndBalanceF, @bitLinkGRV, @bitLinkAddCost, @bitLinkDelAdvice, @bitLinkWIP, @bitLinkManStandardCost);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[GetAlltblDimensionProfiles]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.* FROM [dbo].[tblDimensionProfiles] d
    ORDER BY d.[strDimProCode];
END
GO

CREATE PROCEDURE [dbo].[GettblDimensionProfilesByCriteria]
    @strDimProCode nvarchar(50) = NULL,
    @strDescription nvarchar(255) = NULL,
    @bitAutoInvoke bit = NULL,
    @intRoundingDecimals int = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.* FROM [dbo].[tblDimensionProfiles] d
    WHERE (@strDimProCode IS NULL OR @strDimProCode = '' OR d.[strDimProCode] LIKE @strDimProCode + '%')
      AND (@strDescription IS NULL OR @strDescription = '' OR d.[strDescription] LIKE '%' + @strDescription + '%')
    ORDER BY d.[strDimProCode];
END
GO

CREATE PROCEDURE [dbo].[AddtblDimensionProfiles]
    @strDimProCode nvarchar(50) = NULL,
    @strDescription nvarchar(255) = NULL,
    @bitAutoInvoke bit = NULL,
    @intRoundingDecimals int = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblDimensionProfiles] ([strDimProCode], [strDescription], [bitAutoInvoke], [intRoundingDecimals], [bitInactive])
    VALUES (@strDimProCode, @strDescription, @bitAutoInvoke, @intRoundingDecimals, @bitInactive);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[UpdatetblDimensionProfiles]
    @strDimProCode nvarchar(50) = NULL,
    @strDescription nvarchar(255) = NULL,
    @bitAutoInvoke bit = NULL,
    @intRoundingDecimals int = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    UPDATE [dbo].[tblDimensionProfiles] SET
        [strDescription] = @strDescription,
        [bitAutoInvoke] = @bitAutoInvoke,
        [intRoundingDecimals] = @intRoundingDecimals,
        [bitInactive] = @bitInactive
    WHERE [strDimProCode] = @strDimProCode;
END
GO

CREATE PROCEDURE [dbo].[DeletetblDimensionProfiles]
    @strDimProCode nvarchar(50) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[tblDimensionProfiles] WHERE [strDimProCode] = @strDimProCode;
END
GO

CREATE PROCEDURE [dbo].[AddUpdatetblDimensionProfiles]
    @strDimProCode nvarchar(50) = NULL,
    @strDescription nvarchar(255) = NULL,
    @bitAutoInvoke bit = NULL,
    @intRoundingDecimals int = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF EXISTS (SELECT 1 FROM [dbo].[tblDimensionProfiles] WHERE [strDimProCode] = @strDimProCode)
        UPDATE [dbo].[tblDimensionProfiles] SET
        [strDescription] = @strDescription,
        [bitAutoInvoke] = @bitAutoInvoke,
        [intRoundingDecimals] = @intRoundingDecimals,
        [bitInactive] = @bitInactive
        WHERE [strDimProCode] = @strDimProCode;
    ELSE
        INSERT INTO [dbo].[tblDimensionProfiles] ([strDimProCode], [strDescription], [bitAutoInvoke], [intRoundingDecimals], [bitInactive])
        VALUES (@strDimProCode, @strDescription, @bitAutoInvoke, @intRoundingDecimals, @bitInactive);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[GetAlltblDimProLines]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT l.*, p.[strDescription], p.[bitAutoInvoke], p.[intRoundingDecimals], p.[bitInactive]
    FROM [dbo].[tblDimProLines] l LEFT JOIN [dbo].[tblDimensionProfiles] p ON p.[strDimProCode] = l.[strDimProCode]
    ORDER BY l.[strDimProCode], l.[intLineNo];
END
GO

CREATE PROCEDURE [dbo].[GettblDimProLinesByCriteria]
    @strDimProCode nvarchar(50) = NULL,
    @intLineNo int = NULL,
    @strLineDesc nvarchar(255) = NULL,
    @decDefaultValue decimal(19,4) = NULL,
    @bitReadOnly bit = NULL,
    @bitVisible bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT l.*, p.[strDescription], p.[bitAutoInvoke], p.[intRoundingDecimals], p.[bitInactive]
    FROM [dbo].[tblDimProLines] l LEFT JOIN [dbo].[tblDimensionProfiles] p ON p.[strDimProCode] = l.[strDimProCode]
    WHERE (@strDimProCode IS NULL OR @strDimProCode = '' OR l.[strDimProCode] LIKE @strDimProCode + '%')
      AND (@strLineDesc IS NULL OR @strLineDesc = '' OR l.[strLineDesc] LIKE '%' + @strLineDesc + '%')
    ORDER BY l.[strDimProCode], l.[intLineNo];
END
GO

CREATE PROCEDURE [dbo].[AddtblDimProLines]
    @strDimProCode nvarchar(50) = NULL,
    @intLineNo int = NULL,
    @strLineDesc nvarchar(255) = NULL,
    @decDefaultValue decimal(19,4) = NULL,
    @bitReadOnly bit = NULL,
    @bitVisible bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblDimProLines] ([strDimProCode], [intLineNo], [strLineDesc], [decDefaultValue], [bitReadOnly], [bitVisible])
    VALUES (@strDimProCode, @intLineNo, @strLineDesc, @decDefaultValue, @bitReadOnly, @bitVisible);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[UpdatetblDimProLines]
    @strDimProCode nvarchar(50) = NULL,
    @intLineNo int = NULL,
    @strLineDesc nvarchar(255) = NULL,
    @decDefaultValue decimal(19,4) = NULL,
    @bitReadOnly bit = NULL,
    @bitVisible bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    UPDATE [dbo].[tblDimProLines] SET
        [strLineDesc] = @strLineDesc,
        [decDefaultValue] = @decDefaultValue,
        [bitReadOnly] = @bitReadOnly,
        [bitVisible] = @bitVisible
    WHERE [strDimProCode] = @strDimProCode AND [intLineNo] = @intLineNo;
END
GO

CREATE PROCEDURE [dbo].[DeletetblDimProLines]
    @strDimProCode nvarchar(50) = NULL,
    @intLineNo int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[tblDimProLines] WHERE [strDimProCode] = @strDimProCode AND [intLineNo] = @intLineNo;
END
GO

CREATE PROCEDURE [dbo].[AddUpdatetblDimProLines]
    @strDimProCode nvarchar(50) = NULL,
    @intLineNo int = NULL,
    @strLineDesc nvarchar(255) = NULL,
    @decDefaultValue decimal(19,4) = NULL,
    @bitReadOnly bit = NULL,
    @bitVisible bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF EXISTS (SELECT 1 FROM [dbo].[tblDimProLines] WHERE [strDimProCode] = @strDimProCode AND [intLineNo] = @intLineNo)
        UPDATE [dbo].[tblDimProLines] SET
        [strLineDesc] = @strLineDesc,
        [decDefaultValue] = @decDefaultValue,
        [bitReadOnly] = @bitReadOnly,
        [bitVisible] = @bitVisible
        WHERE [strDimProCode] = @strDimProCode AND [intLineNo] = @intLineNo;
    ELSE
        INSERT INTO [dbo].[tblDimProLines] ([strDimProCode], [intLineNo], [strLineDesc], [decDefaultValue], [bitReadOnly], [bitVisible])
        VALUES (@strDimProCode, @intLineNo, @strLineDesc, @decDefaultValue, @bitReadOnly, @bitVisible);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[GetAlltblInvCat]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT c.* FROM [dbo].[tblInvCat] c
    ORDER BY c.[strCategory];
END
GO

CREATE PROCEDURE [dbo].[GettblInvCatByCriteria]
    @strCategory nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @bitInactive bit = NULL,
    @decMinMarginPerc decimal(19,4) = NULL,
    @bitUseMinMarginPerc bit = NULL,
    @intAlertOnMinMarginPerc int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT c.* FROM [dbo].[tblInvCat] c
    WHERE (@strCategory IS NULL OR @strCategory = '' OR c.[strCategory] LIKE @strCategory + '%')
      AND (@strDesc IS NULL OR @strDesc = '' OR c.[strDesc] LIKE '%' + @strDesc + '%')
    ORDER BY c.[strCategory];
END
GO

CREATE PROCEDURE [dbo].[AddtblInvCat]
    @strCategory nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @bitInactive bit = NULL,
    @decMinMarginPerc decimal(19,4) = NULL,
    @bitUseMinMarginPerc bit = NULL,
    @intAlertOnMinMarginPerc int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblInvCat] ([strCategory], [strDesc], [bitInactive], [decMinMarginPerc], [bitUseMinMarginPerc], [intAlertOnMinMarginPerc])
    VALUES (@strCategory, @strDesc, @bitInactive, @decMinMarginPerc, @bitUseMinMarginPerc, @intAlertOnMinMarginPerc);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[UpdatetblInvCat]
    @strCategory nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @bitInactive bit = NULL,
    @decMinMarginPerc decimal(19,4) = NULL,
    @bitUseMinMarginPerc bit = NULL,
    @intAlertOnMinMarginPerc int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    UPDATE [dbo].[tblInvCat] SET
        [strDesc] = @strDesc,
        [bitInactive] = @bitInactive,
        [decMinMarginPerc] = @decMinMarginPerc,
        [bitUseMinMarginPerc] = @bitUseMinMarginPerc,
        [intAlertOnMinMarginPerc] = @intAlertOnMinMarginPerc
    WHERE [strCategory] = @strCategory;
END
GO

CREATE PROCEDURE [dbo].[DeletetblInvCat]
    @strCategory nvarchar(50) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[tblInvCat] WHERE [strCategory] = @strCategory;
END
GO

CREATE PROCEDURE [dbo].[AddUpdatetblInvCat]
    @strCategory nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @bitInactive bit = NULL,
    @decMinMarginPerc decimal(19,4) = NULL,
    @bitUseMinMarginPerc bit = NULL,
    @intAlertOnMinMarginPerc int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF EXISTS (SELECT 1 FROM [dbo].[tblInvCat] WHERE [strCategory] = @strCategory)
        UPDATE [dbo].[tblInvCat] SET
        [strDesc] = @strDesc,
        [bitInactive] = @bitInactive,
        [decMinMarginPerc] = @decMinMarginPerc,
        [bitUseMinMarginPerc] = @bitUseMinMarginPerc,
        [intAlertOnMinMarginPerc] = @intAlertOnMinMarginPerc
        WHERE [strCategory] = @strCategory;
    ELSE
        INSERT INTO [dbo].[tblInvCat] ([strCategory], [strDesc], [bitInactive], [decMinMarginPerc], [bitUseMinMarginPerc], [intAlertOnMinMarginPerc])
        VALUES (@strCategory, @strDesc, @bitInactive, @decMinMarginPerc, @bitUseMinMarginPerc, @intAlertOnMinMarginPerc);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[GetAlltblInv]
    @strLocName nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT i.[strPartNumber], i.[strDesc], CAST(i.[intType] AS nvarchar(10)) AS [intType], i.[strCategory], i.[strAcctSet], i.[intExpAcct], i.[decCostOnPO], i.[bitUseLPPOnPO], i.[intReorderQty], i.[strBuyUnit], i.[strStockUnit], i.[decBuyToStock], i.[bitAllowPriceChg], i.[dteDateLastSale], i.[dteLastPurchase], i.[decLastPPUnit], i.[dteLastUpdated], i.[bitUseBOM], i.[intBOMQty], i.[strAddInfo], i.[bitInactive], i.[decSumAvail], i.[decSumAlloc], i.[decSumOnHand], i.[decSumValue], i.[decSumOnOrder], i.[decSumOpenQty], i.[decSumOpenValue], i.[decSumValYearStart], i.[decSumQtyYearStart], i.[decSumAmtSoldYTD], i.[decSumAmtSoldLY], i.[decSumQtySoldYTD], i.[decSumQtySoldLY], i.[decSumCOGSYTD], i.[decSumCOGSLY], i.[intSumNumTransYTD], i.[intSumNumTransLY], i.[bitAutoBuild], i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[decStandardCost], i.[strBinLoc], i.[bitItemNumConvUsed], i.[strSellUnit], i.[strSellStockUnit], i.[decSellFromStock], i.[strItemSegment1], i.[strItemSegment2], i.[strItemSegment3], i.[strItemSegment4], i.[strInvNumConv], i.[bitInvSerialType], i.[strInvSerialType], i.[decRepairCharge], i.[strBarCode2], i.[bitVoucherEnabled], i.[strVoucherCode], i.[decDefSaleQty], i.[strExtendedDesc], i.[bitInvExtDescOnSI], i.[bitInvExtDescOnSO], i.[bitInvExtDescOnSQ], i.[bitInvExtDescOnSFHQ], i.[bitInvExtDescOnCR], i.[bitInvExtDescOnPI], i.[bitInvExtDescOnPO], i.[bitInvExtDescOnPQ], i.[bitWebstoreItem], i.[blnService], i.[blnInactive], i.[intGLAsset], i.[intGLRevenue], i.[intGLExpCOGS], i.[intGLVariance], i.[decMinMarginPerc], i.[bitUseMinMarginPerc], i.[intAlertOnMinMarginPerc], i.[bitAllowHyphens], i.[bitSeg1Enabled], i.[bitSeg1Checked], i.[strSeg1Name], i.[intSeg1Attribute], i.[intSeg1Places], i.[bitSeg2Enabled], i.[bitSeg2Checked], i.[strSeg2Name], i.[intSeg2Attribute], i.[intSeg2Places], i.[bitSeg3Enabled], i.[bitSeg3Checked], i.[strSeg3Name], i.[intSeg3Attribute], i.[intSeg3Places], i.[bitSeg4Enabled], i.[bitSeg4Checked], i.[strSeg4Name], i.[intSeg4Attribute], i.[intSeg4Places], i.[bitDefault], i.[bitMethod], i.[intMin], i.[intMax], i.[intFormat], i.[bitPrintInv], i.[bitTrackExpiryDate], i.[intExpiryDateAuthGRV], i.[intExpiryDateAuthPI], i.[intExpiryDateAuthDN], i.[intExpiryDateAuthSI], i.[intExpiryDateAuthCN], i.[intExpiryDateAuthAD], i.[intExpiryDateAuthAS], i.[intExpiryDateAuthTR], i.[bitBCBreakdown], i.[strBCFlag], i.[bitBC1Enabled], i.[strBC1Type], i.[intBC1StartPos], i.[intBC1EndPos], i.[bitBC2Enabled], i.[strBC2Type], i.[intBC2StartPos], i.[intBC2EndPos], i.[bitBC3Enabled], i.[strBC3Type], i.[intBC3StartPos], i.[intBC3EndPos], i.[bitBC4Enabled], i.[strBC4Type], i.[intBC4StartPos], i.[intBC4EndPos], i.[bitBC5Enabled], i.[strBC5Type], i.[intBC5StartPos], i.[intBC5EndPos], i.[strDescription], i.[strWindow], i.[strValue], i.[decRetailValue], i.[strVendorName], i.[intDecimalQuantity], i.[decMovingAvgCost], i.[strSubCategory], i.[strSubCategoryGroup], i.[bitOtherCmp], i.[decSumManuf], i.[decTransferOrder], i.[decGoodsInTransit]
    FROM [dbo].[tblInv] i
    WHERE @strLocName IS NULL OR @strLocName IN ('', 'All', '<<All Locations>>')
       OR EXISTS (SELECT 1 FROM [dbo].[tblInvExt] x WHERE x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName)
    ORDER BY i.[strPartNumber];
END
GO

CREATE PROCEDURE [dbo].[AddtblInv]
    @strPartNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intType tinyint = NULL,
    @strCategory nvarchar(100) = NULL,
    @strAcctSet nvarchar(100) = NULL,
    @intExpAcct nvarchar(100) = NULL,
    @decCostOnPO decimal(19,4) = NULL,
    @bitUseLPPOnPO bit = NULL,
    @intReorderQty int = NULL,
    @strBuyUnit nvarchar(100) = NULL,
    @strStockUnit nvarchar(100) = NULL,
    @decBuyToStock decimal(19,4) = NULL,
    @bitAllowPriceChg bit = NULL,
    @dteDateLastSale datetime = NULL,
    @dteLastPurchase datetime = NULL,
    @decLastPPUnit decimal(19,4) = NULL,
    @dteLastUpdated datetime = NULL,
    @bitUseBOM bit = NULL,
    @intBOMQty int = NULL,
    @strAddInfo nvarchar(max) = NULL,
    @bitInactive bit = NULL,
    @decSumAvail decimal(19,4) = NULL,
    @decSumAlloc decimal(19,4) = NULL,
    @decSumOnHand decimal(19,4) = NULL,
    @decSumValue decimal(19,4) = NULL,
    @decSumOnOrder decimal(19,4) = NULL,
    @decSumOpenQty decimal(19,4) = NULL,
    @decSumOpenValue decimal(19,4) = NULL,
    @decSumValYearStart decimal(19,4) = NULL,
    @decSumQtyYearStart decimal(19,4) = NULL,
    @decSumAmtSoldYTD decimal(19,4) = NULL,
    @decSumAmtSoldLY decimal(19,4) = NULL,
    @decSumQtySoldYTD decimal(19,4) = NULL,
    @decSumQtySoldLY decimal(19,4) = NULL,
    @decSumCOGSYTD decimal(19,4) = NULL,
    @decSumCOGSLY decimal(19,4) = NULL,
    @intSumNumTransYTD bigint = NULL,
    @intSumNumTransLY bigint = NULL,
    @bitAutoBuild bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @strBarCode nvarchar(100) = NULL,
    @decStandardCost decimal(19,4) = NULL,
    @strBinLoc nvarchar(100) = NULL,
    @bitItemNumConvUsed bit = NULL,
    @strSellUnit nvarchar(100) = NULL,
    @strSellStockUnit nvarchar(100) = NULL,
    @decSellFromStock decimal(19,4) = NULL,
    @strItemSegment1 nvarchar(100) = NULL,
    @strItemSegment2 nvarchar(100) = NULL,
    @strItemSegment3 nvarchar(100) = NULL,
    @strItemSegment4 nvarchar(100) = NULL,
    @strInvNumConv nvarchar(100) = NULL,
    @bitInvSerialType bit = NULL,
    @strInvSerialType nvarchar(100) = NULL,
    @decRepairCharge decimal(19,4) = NULL,
    @strBarCode2 nvarchar(100) = NULL,
    @bitVoucherEnabled bit = NULL,
    @strVoucherCode nvarchar(100) = NULL,
    @decDefSaleQty decimal(19,4) = NULL,
    @strExtendedDesc nvarchar(max) = NULL,
    @bitInvExtDescOnSI bit = NULL,
    @bitInvExtDescOnSO bit = NULL,
    @bitInvExtDescOnSQ bit = NULL,
    @bitInvExtDescOnSFHQ bit = NULL,
    @bitInvExtDescOnCR bit = NULL,
    @bitInvExtDescOnPI bit = NULL,
    @bitInvExtDescOnPO bit = NULL,
    @bitInvExtDescOnPQ bit = NULL,
    @bitWebstoreItem bit = NULL,
    @decSumManuf decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblInv] ([strPartNumber], [strDesc], [intType], [strCategory], [strAcctSet], [intExpAcct], [decCostOnPO], [bitUseLPPOnPO], [intReorderQty], [strBuyUnit], [strStockUnit], [decBuyToStock], [bitAllowPriceChg], [dteDateLastSale], [dteLastPurchase], [decLastPPUnit], [dteLastUpdated], [bitUseBOM], [intBOMQty], [strAddInfo], [bitInactive], [decSumAvail], [decSumAlloc], [decSumOnHand], [decSumValue], [decSumOnOrder], [decSumOpenQty], [decSumOpenValue], [decSumValYearStart], [decSumQtyYearStart], [decSumAmtSoldYTD], [decSumAmtSoldLY], [decSumQtySoldYTD], [decSumQtySoldLY], [decSumCOGSYTD], [decSumCOGSLY], [intSumNumTransYTD], [intSumNumTransLY], [bitAutoBuild], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strBarCode], [decStandardCost], [strBinLoc], [bitItemNumConvUsed], [strSellUnit], [strSellStockUnit], [decSellFromStock], [strItemSegment1], [strItemSegment2], [strItemSegment3], [strItemSegment4], [strInvNumConv], [bitInvSerialType], [strInvSerialType], [decRepairCharge], [strBarCode2], [bitVoucherEnabled], [strVoucherCode], [decDefSaleQty], [strExtendedDesc], [bitInvExtDescOnSI], [bitInvExtDescOnSO], [bitInvExtDescOnSQ], [bitInvExtDescOnSFHQ], [bitInvExtDescOnCR], [bitInvExtDescOnPI], [bitInvExtDescOnPO], [bitInvExtDescOnPQ], [bitWebstoreItem], [decSumManuf])
    VALUES (@strPartNumber, @strDesc, @intType, @strCategory, @strAcctSet, @intExpAcct, @decCostOnPO, @bitUseLPPOnPO, @intReorderQty, @strBuyUnit, @strStockUnit, @decBuyToStock, @bitAllowPriceChg, @dteDateLastSale, @dteLastPurchase, @decLastPPUnit, @dteLastUpdated, @bitUseBOM, @intBOMQty, @strAddInfo, @bitInactive, @decSumAvail, @decSumAlloc, @decSumOnHand, @decSumValue, @decSumOnOrder, @decSumOpenQty, @decSumOpenValue, @decSumValYearStart, @decSumQtyYearStart, @decSumAmtSoldYTD, @decSumAmtSoldLY, @decSumQtySoldYTD, @decSumQtySoldLY, @decSumCOGSYTD, @decSumCOGSLY, @intSumNumTransYTD, @intSumNumTransLY, @bitAutoBuild, @strField1, @strField2, @strField3, @strField4, @strField5, @strField6, @strBarCode, @decStandardCost, @strBinLoc, @bitItemNumConvUsed, @strSellUnit, @strSellStockUnit, @decSellFromStock, @strItemSegment1, @strItemSegment2, @strItemSegment3, @strItemSegment4, @strInvNumConv, @bitInvSerialType, @strInvSerialType, @decRepairCharge, @strBarCode2, @bitVoucherEnabled, @strVoucherCode, @decDefSaleQty, @strExtendedDesc, @bitInvExtDescOnSI, @bitInvExtDescOnSO, @bitInvExtDescOnSQ, @bitInvExtDescOnSFHQ, @bitInvExtDescOnCR, @bitInvExtDescOnPI, @bitInvExtDescOnPO, @bitInvExtDescOnPQ, @bitWebstoreItem, @decSumManuf);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[UpdatetblInv]
    @strPartNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intType tinyint = NULL,
    @strCategory nvarchar(100) = NULL,
    @strAcctSet nvarchar(100) = NULL,
    @intExpAcct nvarchar(100) = NULL,
    @decCostOnPO decimal(19,4) = NULL,
    @bitUseLPPOnPO bit = NULL,
    @intReorderQty int = NULL,
    @strBuyUnit nvarchar(100) = NULL,
    @strStockUnit nvarchar(100) = NULL,
    @decBuyToStock decimal(19,4) = NULL,
    @bitAllowPriceChg bit = NULL,
    @dteDateLastSale datetime = NULL,
    @dteLastPurchase datetime = NULL,
    @decLastPPUnit decimal(19,4) = NULL,
    @dteLastUpdated datetime = NULL,
    @bitUseBOM bit = NULL,
    @intBOMQty int = NULL,
    @strAddInfo nvarchar(max) = NULL,
    @bitInactive bit = NULL,
    @decSumAvail decimal(19,4) = NULL,
    @decSumAlloc decimal(19,4) = NULL,
    @decSumOnHand decimal(19,4) = NULL,
    @decSumValue decimal(19,4) = NULL,
    @decSumOnOrder decimal(19,4) = NULL,
    @decSumOpenQty decimal(19,4) = NULL,
    @decSumOpenValue decimal(19,4) = NULL,
    @decSumValYearStart decimal(19,4) = NULL,
    @decSumQtyYearStart decimal(19,4) = NULL,
    @decSumAmtSoldYTD decimal(19,4) = NULL,
    @decSumAmtSoldLY decimal(19,4) = NULL,
    @decSumQtySoldYTD decimal(19,4) = NULL,
    @decSumQtySoldLY decimal(19,4) = NULL,
    @decSumCOGSYTD decimal(19,4) = NULL,
    @decSumCOGSLY decimal(19,4) = NULL,
    @intSumNumTransYTD bigint = NULL,
    @intSumNumTransLY bigint = NULL,
    @bitAutoBuild bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @strBarCode nvarchar(100) = NULL,
    @decStandardCost decimal(19,4) = NULL,
    @strBinLoc nvarchar(100) = NULL,
    @bitItemNumConvUsed bit = NULL,
    @strSellUnit nvarchar(100) = NULL,
    @strSellStockUnit nvarchar(100) = NULL,
    @decSellFromStock decimal(19,4) = NULL,
    @strItemSegment1 nvarchar(100) = NULL,
    @strItemSegment2 nvarchar(100) = NULL,
    @strItemSegment3 nvarchar(100) = NULL,
    @strItemSegment4 nvarchar(100) = NULL,
    @strInvNumConv nvarchar(100) = NULL,
    @bitInvSerialType bit = NULL,
    @strInvSerialType nvarchar(100) = NULL,
    @decRepairCharge decimal(19,4) = NULL,
    @strBarCode2 nvarchar(100) = NULL,
    @bitVoucherEnabled bit = NULL,
    @strVoucherCode nvarchar(100) = NULL,
    @decDefSaleQty decimal(19,4) = NULL,
    @strExtendedDesc nvarchar(max) = NULL,
    @bitInvExtDescOnSI bit = NULL,
    @bitInvExtDescOnSO bit = NULL,
    @bitInvExtDescOnSQ bit = NULL,
    @bitInvExtDescOnSFHQ bit = NULL,
    @bitInvExtDescOnCR bit = NULL,
    @bitInvExtDescOnPI bit = NULL,
    @bitInvExtDescOnPO bit = NULL,
    @bitInvExtDescOnPQ bit = NULL,
    @bitWebstoreItem bit = NULL,
    @decSumManuf decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    UPDATE [dbo].[tblInv] SET
        [strDesc] = @strDesc,
        [intType] = @intType,
        [strCategory] = @strCategory,
        [strAcctSet] = @strAcctSet,
        [intExpAcct] = @intExpAcct,
        [decCostOnPO] = @decCostOnPO,
        [bitUseLPPOnPO] = @bitUseLPPOnPO,
        [intReorderQty] = @intReorderQty,
        [strBuyUnit] = @strBuyUnit,
        [strStockUnit] = @strStockUnit,
        [decBuyToStock] = @decBuyToStock,
        [bitAllowPriceChg] = @bitAllowPriceChg,
        [dteDateLastSale] = @dteDateLastSale,
        [dteLastPurchase] = @dteLastPurchase,
        [decLastPPUnit] = @decLastPPUnit,
        [dteLastUpdated] = @dteLastUpdated,
        [bitUseBOM] = @bitUseBOM,
        [intBOMQty] = @intBOMQty,
        [strAddInfo] = @strAddInfo,
        [bitInactive] = @bitInactive,
        [decSumAvail] = @decSumAvail,
        [decSumAlloc] = @decSumAlloc,
        [decSumOnHand] = @decSumOnHand,
        [decSumValue] = @decSumValue,
        [decSumOnOrder] = @decSumOnOrder,
        [decSumOpenQty] = @decSumOpenQty,
        [decSumOpenValue] = @decSumOpenValue,
        [decSumValYearStart] = @decSumValYearStart,
        [decSumQtyYearStart] = @decSumQtyYearStart,
        [decSumAmtSoldYTD] = @decSumAmtSoldYTD,
        [decSumAmtSoldLY] = @decSumAmtSoldLY,
        [decSumQtySoldYTD] = @decSumQtySoldYTD,
        [decSumQtySoldLY] = @decSumQtySoldLY,
        [decSumCOGSYTD] = @decSumCOGSYTD,
        [decSumCOGSLY] = @decSumCOGSLY,
        [intSumNumTransYTD] = @intSumNumTransYTD,
        [intSumNumTransLY] = @intSumNumTransLY,
        [bitAutoBuild] = @bitAutoBuild,
        [strField1] = @strField1,
        [strField2] = @strField2,
        [strField3] = @strField3,
        [strField4] = @strField4,
        [strField5] = @strField5,
        [strField6] = @strField6,
        [strBarCode] = @strBarCode,
        [decStandardCost] = @decStandardCost,
        [strBinLoc] = @strBinLoc,
        [bitItemNumConvUsed] = @bitItemNumConvUsed,
        [strSellUnit] = @strSellUnit,
        [strSellStockUnit] = @strSellStockUnit,
        [decSellFromStock] = @decSellFromStock,
        [strItemSegment1] = @strItemSegment1,
        [strItemSegment2] = @strItemSegment2,
        [strItemSegment3] = @strItemSegment3,
        [strItemSegment4] = @strItemSegment4,
        [strInvNumConv] = @strInvNumConv,
        [bitInvSerialType] = @bitInvSerialType,
        [strInvSerialType] = @strInvSerialType,
        [decRepairCharge] = @decRepairCharge,
        [strBarCode2] = @strBarCode2,
        [bitVoucherEnabled] = @bitVoucherEnabled,
        [strVoucherCode] = @strVoucherCode,
        [decDefSaleQty] = @decDefSaleQty,
        [strExtendedDesc] = @strExtendedDesc,
        [bitInvExtDescOnSI] = @bitInvExtDescOnSI,
        [bitInvExtDescOnSO] = @bitInvExtDescOnSO,
        [bitInvExtDescOnSQ] = @bitInvExtDescOnSQ,
        [bitInvExtDescOnSFHQ] = @bitInvExtDescOnSFHQ,
        [bitInvExtDescOnCR] = @bitInvExtDescOnCR,
        [bitInvExtDescOnPI] = @bitInvExtDescOnPI,
        [bitInvExtDescOnPO] = @bitInvExtDescOnPO,
        [bitInvExtDescOnPQ] = @bitInvExtDescOnPQ,
        [bitWebstoreItem] = @bitWebstoreItem,
        [decSumManuf] = @decSumManuf
    WHERE [strPartNumber] = @strPartNumber;
END
GO

CREATE PROCEDURE [dbo].[DeletetblInv]
    @strPartNumber nvarchar(50) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[tblInv] WHERE [strPartNumber] = @strPartNumber;
END
GO

CREATE PROCEDURE [dbo].[AddUpdatetblInv]
    @strPartNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intType tinyint = NULL,
    @strCategory nvarchar(100) = NULL,
    @strAcctSet nvarchar(100) = NULL,
    @intExpAcct nvarchar(100) = NULL,
    @decCostOnPO decimal(19,4) = NULL,
    @bitUseLPPOnPO bit = NULL,
    @intReorderQty int = NULL,
    @strBuyUnit nvarchar(100) = NULL,
    @strStockUnit nvarchar(100) = NULL,
    @decBuyToStock decimal(19,4) = NULL,
    @bitAllowPriceChg bit = NULL,
    @dteDateLastSale datetime = NULL,
    @dteLastPurchase datetime = NULL,
    @decLastPPUnit decimal(19,4) = NULL,
    @dteLastUpdated datetime = NULL,
    @bitUseBOM bit = NULL,
    @intBOMQty int = NULL,
    @strAddInfo nvarchar(max) = NULL,
    @bitInactive bit = NULL,
    @decSumAvail decimal(19,4) = NULL,
    @decSumAlloc decimal(19,4) = NULL,
    @decSumOnHand decimal(19,4) = NULL,
    @decSumValue decimal(19,4) = NULL,
    @decSumOnOrder decimal(19,4) = NULL,
    @decSumOpenQty decimal(19,4) = NULL,
    @decSumOpenValue decimal(19,4) = NULL,
    @decSumValYearStart decimal(19,4) = NULL,
    @decSumQtyYearStart decimal(19,4) = NULL,
    @decSumAmtSoldYTD decimal(19,4) = NULL,
    @decSumAmtSoldLY decimal(19,4) = NULL,
    @decSumQtySoldYTD decimal(19,4) = NULL,
    @decSumQtySoldLY decimal(19,4) = NULL,
    @decSumCOGSYTD decimal(19,4) = NULL,
    @decSumCOGSLY decimal(19,4) = NULL,
    @intSumNumTransYTD bigint = NULL,
    @intSumNumTransLY bigint = NULL,
    @bitAutoBuild bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @strBarCode nvarchar(100) = NULL,
    @decStandardCost decimal(19,4) = NULL,
    @strBinLoc nvarchar(100) = NULL,
    @bitItemNumConvUsed bit = NULL,
    @strSellUnit nvarchar(100) = NULL,
    @strSellStockUnit nvarchar(100) = NULL,
    @decSellFromStock decimal(19,4) = NULL,
    @strItemSegment1 nvarchar(100) = NULL,
    @strItemSegment2 nvarchar(100) = NULL,
    @strItemSegment3 nvarchar(100) = NULL,
    @strItemSegment4 nvarchar(100) = NULL,
    @strInvNumConv nvarchar(100) = NULL,
    @bitInvSerialType bit = NULL,
    @strInvSerialType nvarchar(100) = NULL,
    @decRepairCharge decimal(19,4) = NULL,
    @strBarCode2 nvarchar(100) = NULL,
    @bitVoucherEnabled bit = NULL,
    @strVoucherCode nvarchar(100) = NULL,
    @decDefSaleQty decimal(19,4) = NULL,
    @strExtendedDesc nvarchar(max) = NULL,
    @bitInvExtDescOnSI bit = NULL,
    @bitInvExtDescOnSO bit = NULL,
    @bitInvExtDescOnSQ bit = NULL,
    @bitInvExtDescOnSFHQ bit = NULL,
    @bitInvExtDescOnCR bit = NULL,
    @bitInvExtDescOnPI bit = NULL,
    @bitInvExtDescOnPO bit = NULL,
    @bitInvExtDescOnPQ bit = NULL,
    @bitWebstoreItem bit = NULL,
    @decSumManuf decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF EXISTS (SELECT 1 FROM [dbo].[tblInv] WHERE [strPartNumber] = @strPartNumber)
        UPDATE [dbo].[tblInv] SET
        [strDesc] = @strDesc,
        [intType] = @intType,
        [strCategory] = @strCategory,
        [strAcctSet] = @strAcctSet,
        [intExpAcct] = @intExpAcct,
        [decCostOnPO] = @decCostOnPO,
        [bitUseLPPOnPO] = @bitUseLPPOnPO,
        [intReorderQty] = @intReorderQty,
        [strBuyUnit] = @strBuyUnit,
        [strStockUnit] = @strStockUnit,
        [decBuyToStock] = @decBuyToStock,
        [bitAllowPriceChg] = @bitAllowPriceChg,
        [dteDateLastSale] = @dteDateLastSale,
        [dteLastPurchase] = @dteLastPurchase,
        [decLastPPUnit] = @decLastPPUnit,
        [dteLastUpdated] = @dteLastUpdated,
        [bitUseBOM] = @bitUseBOM,
        [intBOMQty] = @intBOMQty,
        [strAddInfo] = @strAddInfo,
        [bitInactive] = @bitInactive,
        [decSumAvail] = @decSumAvail,
        [decSumAlloc] = @decSumAlloc,
        [decSumOnHand] = @decSumOnHand,
        [decSumValue] = @decSumValue,
        [decSumOnOrder] = @decSumOnOrder,
        [decSumOpenQty] = @decSumOpenQty,
        [decSumOpenValue] = @decSumOpenValue,
        [decSumValYearStart] = @decSumValYearStart,
        [decSumQtyYearStart] = @decSumQtyYearStart,
        [decSumAmtSoldYTD] = @decSumAmtSoldYTD,
        [decSumAmtSoldLY] = @decSumAmtSoldLY,
        [decSumQtySoldYTD] = @decSumQtySoldYTD,
        [decSumQtySoldLY] = @decSumQtySoldLY,
        [decSumCOGSYTD] = @decSumCOGSYTD,
        [decSumCOGSLY] = @decSumCOGSLY,
        [intSumNumTransYTD] = @intSumNumTransYTD,
        [intSumNumTransLY] = @intSumNumTransLY,
        [bitAutoBuild] = @bitAutoBuild,
        [strField1] = @strField1,
        [strField2] = @strField2,
        [strField3] = @strField3,
        [strField4] = @strField4,
        [strField5] = @strField5,
        [strField6] = @strField6,
        [strBarCode] = @strBarCode,
        [decStandardCost] = @decStandardCost,
        [strBinLoc] = @strBinLoc,
        [bitItemNumConvUsed] = @bitItemNumConvUsed,
        [strSellUnit] = @strSellUnit,
        [strSellStockUnit] = @strSellStockUnit,
        [decSellFromStock] = @decSellFromStock,
        [strItemSegment1] = @strItemSegment1,
        [strItemSegment2] = @strItemSegment2,
        [strItemSegment3] = @strItemSegment3,
        [strItemSegment4] = @strItemSegment4,
        [strInvNumConv] = @strInvNumConv,
        [bitInvSerialType] = @bitInvSerialType,
        [strInvSerialType] = @strInvSerialType,
        [decRepairCharge] = @decRepairCharge,
        [strBarCode2] = @strBarCode2,
        [bitVoucherEnabled] = @bitVoucherEnabled,
        [strVoucherCode] = @strVoucherCode,
        [decDefSaleQty] = @decDefSaleQty,
        [strExtendedDesc] = @strExtendedDesc,
        [bitInvExtDescOnSI] = @bitInvExtDescOnSI,
        [bitInvExtDescOnSO] = @bitInvExtDescOnSO,
        [bitInvExtDescOnSQ] = @bitInvExtDescOnSQ,
        [bitInvExtDescOnSFHQ] = @bitInvExtDescOnSFHQ,
        [bitInvExtDescOnCR] = @bitInvExtDescOnCR,
        [bitInvExtDescOnPI] = @bitInvExtDescOnPI,
        [bitInvExtDescOnPO] = @bitInvExtDescOnPO,
        [bitInvExtDescOnPQ] = @bitInvExtDescOnPQ,
        [bitWebstoreItem] = @bitWebstoreItem,
        [decSumManuf] = @decSumManuf
        WHERE [strPartNumber] = @strPartNumber;
    ELSE
        INSERT INTO [dbo].[tblInv] ([strPartNumber], [strDesc], [intType], [strCategory], [strAcctSet], [intExpAcct], [decCostOnPO], [bitUseLPPOnPO], [intReorderQty], [strBuyUnit], [strStockUnit], [decBuyToStock], [bitAllowPriceChg], [dteDateLastSale], [dteLastPurchase], [decLastPPUnit], [dteLastUpdated], [bitUseBOM], [intBOMQty], [strAddInfo], [bitInactive], [decSumAvail], [decSumAlloc], [decSumOnHand], [decSumValue], [decSumOnOrder], [decSumOpenQty], [decSumOpenValue], [decSumValYearStart], [decSumQtyYearStart], [decSumAmtSoldYTD], [decSumAmtSoldLY], [decSumQtySoldYTD], [decSumQtySoldLY], [decSumCOGSYTD], [decSumCOGSLY], [intSumNumTransYTD], [intSumNumTransLY], [bitAutoBuild], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strBarCode], [decStandardCost], [strBinLoc], [bitItemNumConvUsed], [strSellUnit], [strSellStockUnit], [decSellFromStock], [strItemSegment1], [strItemSegment2], [strItemSegment3], [strItemSegment4], [strInvNumConv], [bitInvSerialType], [strInvSerialType], [decRepairCharge], [strBarCode2], [bitVoucherEnabled], [strVoucherCode], [decDefSaleQty], [strExtendedDesc], [bitInvExtDescOnSI], [bitInvExtDescOnSO], [bitInvExtDescOnSQ], [bitInvExtDescOnSFHQ], [bitInvExtDescOnCR], [bitInvExtDescOnPI], [bitInvExtDescOnPO], [bitInvExtDescOnPQ], [bitWebstoreItem], [decSumManuf])
        VALUES (@strPartNumber, @strDesc, @intType, @strCategory, @strAcctSet, @intExpAcct, @decCostOnPO, @bitUseLPPOnPO, @intReorderQty, @strBuyUnit, @strStockUnit, @decBuyToStock, @bitAllowPriceChg, @dteDateLastSale, @dteLastPurchase, @decLastPPUnit, @dteLastUpdated, @bitUseBOM, @intBOMQty, @strAddInfo, @bitInactive, @decSumAvail, @decSumAlloc, @decSumOnHand, @decSumValue, @decSumOnOrder, @decSumOpenQty, @decSumOpenValue, @decSumValYearStart, @decSumQtyYearStart, @decSumAmtSoldYTD, @decSumAmtSoldLY, @decSumQtySoldYTD, @decSumQtySoldLY, @decSumCOGSYTD, @decSumCOGSLY, @intSumNumTransYTD, @intSumNumTransLY, @bitAutoBuild, @strField1, @strField2, @strField3, @strField4, @strField5, @strField6, @strBarCode, @decStandardCost, @strBinLoc, @bitItemNumConvUsed, @strSellUnit, @strSellStockUnit, @decSellFromStock, @strItemSegment1, @strItemSegment2, @strItemSegment3, @strItemSegment4, @strInvNumConv, @bitInvSerialType, @strInvSerialType, @decRepairCharge, @strBarCode2, @bitVoucherEnabled, @strVoucherCode, @decDefSaleQty, @strExtendedDesc, @bitInvExtDescOnSI, @bitInvExtDescOnSO, @bitInvExtDescOnSQ, @bitInvExtDescOnSFHQ, @bitInvExtDescOnCR, @bitInvExtDescOnPI, @bitInvExtDescOnPO, @bitInvExtDescOnPQ, @bitWebstoreItem, @decSumManuf);
    SELECT @@ROWCOUNT;
END
GO

CREATE PROCEDURE [dbo].[GetAlltblInvCust]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT c.*, i.[strDesc], i.[intType], i.[strCategory], i.[strAcctSet], i.[intExpAcct], i.[decCostOnPO], i.[bitUseLPPOnPO], i.[intReorderQty], i.[strBuyUnit], i.[strStockUnit], i.[decBuyToStock], i.[bitAllowPriceChg], i.[dteDateLastSale], i.[dteLastPurchase], i.[decLastPPUnit], i.[dteLastUpdated], i.[bitUseBOM], i.[intBOMQty], i.[strAddInfo], i.[bitInactive], i.[decSumAvail], i.[decSumAlloc], i.[decSumOnHand], i.[decSumValue], i.[decSumOnOrder], i.[decSumOpenQty], i.[decSumOpenValue], i.[decSumValYearStart], i.[decSumQtyYearStart], i.[decSumAmtSoldYTD], i.[decSumAmtSoldLY], i.[decSumQtySoldYTD], i.[decSumQtySoldLY], i.[decSumCOGSYTD], i.[decSumCOGSLY], i.[intSumNumTransYTD], i.[intSumNumTransLY], i.[bitAutoBuild], i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[decStandardCost], i.[strBinLoc], i.[bitItemNumConvUsed], i.[strSellUnit], i.[strSellStockUnit], i.[decSellFromStock], i.[strItemSegment1], i.[strItemSegment2], i.[strItemSegment3], i.[strItemSegment4], i.[strInvNumConv], i.[bitInvSerialType], i.[strInvSerialType], i.[decRepairCharge], i.[strBarCode2], i.[bitVoucherEnabled], i.[strVoucherCode], i.[decDefSaleQty], i.[strExtendedDesc], i.[bitInvExtDescOnSI], i.[bitInvExtDescOnSO], i.[bitInvExtDescOnSQ], i.[bitInvExtDescOnSFHQ], i.[bitInvExtDescOnCR], i.[bitInvExtDescOnPI], i.[bitInvExtDescOnPO], i.[bitInvExtDescOnPQ], i.[bitWebstoreItem], i.[blnService], i.[blnInactive], i.[intGLAsset], i.[intGLRevenue], i.[intGLExpCOGS], i.[intGLVariance], i.[decMinMarginPerc], i.[bitUseMinMarginPerc], i.[intAlertOnMinMarginPerc], i.[bitAllowHyphens], i.[bitSeg1Enabled], i.[bitSeg1Checked], i.[strSeg1Name], i.[intSeg1Attribute], i.[intSeg1Places], i.[bitSeg2Enabled], i.[bitSeg2Checked], i.[strSeg2Name], i.[intSeg2Attribute], i.[intSeg2Places], i.[bitSeg3Enabled], i.[bitSeg3Checked], i.[strSeg3Name], i.[intSeg3Attribute], i.[intSeg3Places], i.[bitSeg4Enabled], i.[bitSeg4Checked], i.[strSeg4Name], i.[intSeg4Attribute], i.[intSeg4Places], i.[bitDefault], i.[bitMethod], i.[intMin], i.[intMax], i.[intFormat], i.[bitPrintInv], i.[bitTrackExpiryDate], i.[intExpiryDateAuthGRV], i.[intExpiryDateAuthPI], i.[intExpiryDateAuthDN], i.[intExpiryDateAuthSI], i.[intExpiryDateAuthCN], i.[intExpiryDateAuthAD], i.[intExpiryDateAuthAS], i.[intExpiryDateAuthTR], i.[bitBCBreakdown], i.[strBCFlag], i.[bitBC1Enabled], i.[strBC1Type], i.[intBC1StartPos], i.[intBC1EndPos], i.[bitBC2Enabled], i.[strBC2Type], i.[intBC2StartPos], i.[intBC2EndPos], i.[bitBC3Enabled], i.[strBC3Type], i.[intBC3StartPos], i.[intBC3EndPos], i.[bitBC4Enabled], i.[strBC4Type], i.[intBC4StartPos], i.[intBC4EndPos], i.[bitBC5Enabled], i.[strBC5Type], i.[intBC5StartPos], i.[intBC5EndPos], i.[strDescription], i.[strWindow], i.[strValue], i.[decRetailValue], i.[strVendorName], i.[intDecimalQuantity], i.[decMovingAvgCost], i.[strSubCategory], i.[strSubCategoryGroup], i.[bitOtherCmp], i.[decSumManuf], i.[decTransferOrder], i.[decGoodsInTransit], cu.*
    FROM [dbo].[tblInvCust] c INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = c.[strPartNumber]
    LEFT JOIN [dbo].[tblCustomers] cu ON cu.[strCustName] = c.[strCustName]
    ORDER BY c.[strPartNumber], c.[strCustName];
END
GO

CREATE PROCEDURE [dbo].[GetAlltblInvVend]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT v.*, i.[strDesc], i.[intType], i.[strCategory], i.[strAcctSet], i.[intExpAcct], i.[decCostOnPO], i.[bitUseLPPOnPO], i.[intReorderQty], i.[strBuyUnit], i.[strStockUnit], i.[decBuyToStock], i.[bitAllowPriceChg], i.[dteDateLastSale], i.[dteLastPurchase], i.[decLastPPUnit], i.[dteLastUpdated], i.[bitUseBOM], i.[intBOMQty], i.[strAddInfo], i.[bitInactive], i.[decSumAvail], i.[decSumAlloc], i.[decSumOnHand], i.[decSumValue], i.[decSumOnOrder], i.[decSumOpenQty], i.[decSumOpenValue], i.[decSumValYearStart], i.[decSumQtyYearStart], i.[decSumAmtSoldYTD], i.[decSumAmtSoldLY], i.[decSumQtySoldYTD], i.[decSumQtySoldLY], i.[decSumCOGSYTD], i.[decSumCOGSLY], i.[intSumNumTransYTD], i.[intSumNumTransLY], i.[bitAutoBuild], i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[decStandardCost], i.[strBinLoc], i.[bitItemNumConvUsed], i.[strSellUnit], i.[strSellStockUnit], i.[decSellFromStock], i.[strItemSegment1], i.[strItemSegment2], i.[strItemSegment3], i.[strItemSegment4], i.[strInvNumConv], i.[bitInvSerialType], i.[strInvSerialType], i.[decRepairCharge], i.[strBarCode2], i.[bitVoucherEnabled], i.[strVoucherCode], i.[decDefSaleQty], i.[strExtendedDesc], i.[bitInvExtDescOnSI], i.[bitInvExtDescOnSO], i.[bitInvExtDescOnSQ], i.[bitInvExtDescOnSFHQ], i.[bitInvExtDescOnCR], i.[bitInvExtDescOnPI], i.[bitInvExtDescOnPO], i.[bitInvExtDescOnPQ], i.[bitWebstoreItem], i.[blnService], i.[blnInactive], i.[intGLAsset], i.[intGLRevenue], i.[intGLExpCOGS], i.[intGLVariance], i.[decMinMarginPerc], i.[bitUseMinMarginPerc], i.[intAlertOnMinMarginPerc], i.[bitAllowHyphens], i.[bitSeg1Enabled], i.[bitSeg1Checked], i.[strSeg1Name], i.[intSeg1Attribute], i.[intSeg1Places], i.[bitSeg2Enabled], i.[bitSeg2Checked], i.[strSeg2Name], i.[intSeg2Attribute], i.[intSeg2Places], i.[bitSeg3Enabled], i.[bitSeg3Checked], i.[strSeg3Name], i.[intSeg3Attribute], i.[intSeg3Places], i.[bitSeg4Enabled], i.[bitSeg4Checked], i.[strSeg4Name], i.[intSeg4Attribute], i.[intSeg4Places], i.[bitDefault], i.[bitMethod], i.[intMin], i.[intMax], i.[intFormat], i.[bitPrintInv], i.[bitTrackExpiryDate], i.[intExpiryDateAuthGRV], i.[intExpiryDateAuthPI], i.[intExpiryDateAuthDN], i.[intExpiryDateAuthSI], i.[intExpiryDateAuthCN], i.[intExpiryDateAuthAD], i.[intExpiryDateAuthAS], i.[intExpiryDateAuthTR], i.[bitBCBreakdown], i.[strBCFlag], i.[bitBC1Enabled], i.[strBC1Type], i.[intBC1StartPos], i.[intBC1EndPos], i.[bitBC2Enabled], i.[strBC2Type], i.[intBC2StartPos], i.[intBC2EndPos], i.[bitBC3Enabled], i.[strBC3Type], i.[intBC3StartPos], i.[intBC3EndPos], i.[bitBC4Enabled], i.[strBC4Type], i.[intBC4StartPos], i.[intBC4EndPos], i.[bitBC5Enabled], i.[strBC5Type], i.[intBC5StartPos], i.[intBC5EndPos], i.[strDescription], i.[strWindow], i.[strValue], i.[decRetailValue], i.[strVendorName], i.[intDecimalQuantity], i.[decMovingAvgCost], i.[strSubCategory], i.[strSubCategoryGroup], i.[bitOtherCmp], i.[decSumManuf], i.[decTransferOrder], i.[decGoodsInTransit], vd.*
    FROM [dbo].[tblInvVend] v INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = v.[strPartNumber]
    LEFT JOIN [dbo].[tblVendors] vd ON vd.[strVendName] = v.[strVendName]
    ORDER BY v.[lngID];
END
GO

CREATE PROCEDURE [dbo].[GettblInvVendByCriteria]
    @lngID bigint = NULL,
    @strPartNumber nvarchar(50) = NULL,
    @strVendName nvarchar(255) = NULL,
    @strItemCode nvarchar(100) = NULL,
    @strItemDesc nvarchar(255) = NULL,
    @intWarrantyDays int = NULL,
    @decPrice decimal(19,4) = NULL,
    @bitPreferred bit = NULL,
    @decDiscPerc decimal(19,4) = NULL,
    @decLocalPrice decimal(19,4) = NULL,
    @decLandedCostFactor decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT v.*, i.[strDesc], i.[intType], i.[strCategory], i.[strAcctSet], i.[intExpAcct], i.[decCostOnPO], i.[bitUseLPPOnPO], i.[intReorderQty], i.[strBuyUnit], i.[strStockUnit], i.[decBuyToStock], i.[bitAllowPriceChg], i.[dteDateLastSale], i.[dteLastPurchase], i.[decLastPPUnit], i.[dteLastUpdated], i.[bitUseBOM], i.[intBOMQty], i.[strAddInfo], i.[bitInactive], i.[decSumAvail], i.[decSumAlloc], i.[decSumOnHand], i.[decSumValue], i.[decSumOnOrder], i.[decSumOpenQty], i.[decSumOpenValue], i.[decSumValYearStart], i.[decSumQtyYearStart], i.[decSumAmtSoldYTD], i.[decSumAmtSoldLY], i.[decSumQtySoldYTD], i.[decSumQtySoldLY], i.[decSumCOGSYTD], i.[decSumCOGSLY], i.[intSumNumTransYTD], i.[intSumNumTransLY], i.[bitAutoBuild], i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[decStandardCost], i.[strBinLoc], i.[bitItemNumConvUsed], i.[strSellUnit], i.[strSellStockUnit], i.[decSellFromStock], i.[strItemSegment1], i.[strItemSegment2], i.[strItemSegment3], i.[strItemSegment4], i.[strInvNumConv], i.[bitInvSerialType], i.[strInvSerialType], i.[decRepairCharge], i.[strBarCode2], i.[bitVoucherEnabled], i.[strVoucherCode], i.[decDefSaleQty], i.[strExtendedDesc], i.[bitInvExtDescOnSI], i.[bitInvExtDescOnSO], i.[bitInvExtDescOnSQ], i.[bitInvExtDescOnSFHQ], i.[bitInvExtDescOnCR], i.[bitInvExtDescOnPI], i.[bitInvExtDescOnPO], i.[bitInvExtDescOnPQ], i.[bitWebstoreItem], i.[blnService], i.[blnInactive], i.[intGLAsset], i.[intGLRevenue], i.[intGLExpCOGS], i.[intGLVariance], i.[decMinMarginPerc], i.[bitUseMinMarginPerc], i.[intAlertOnMinMarginPerc], i.[bitAllowHyphens], i.[bitSeg1Enabled], i.[bitSeg1Checked], i.[strSeg1Name], i.[intSeg1Attribute], i.[intSeg1Places], i.[bitSeg2Enabled], i.[bitSeg2Checked], i.[strSeg2Name], i.[intSeg2Attribute], i.[intSeg2Places], i.[bitSeg3Enabled], i.[bitSeg3Checked], i.[strSeg3Name], i.[intSeg3Attribute], i.[intSeg3Places], i.[bitSeg4Enabled], i.[bitSeg4Checked], i.[strSeg4Name], i.[intSeg4Attribute], i.[intSeg4Places], i.[bitDefault], i.[bitMethod], i.[intMin], i.[intMax], i.[intFormat], i.[bitPrintInv], i.[bitTrackExpiryDate], i.[intExpiryDateAuthGRV], i.[intExpiryDateAuthPI], i.[intExpiryDateAuthDN], i.[intExpiryDateAuthSI], i.[intExpiryDateAuthCN], i.[intExpiryDateAuthAD], i.[intExpiryDateAuthAS], i.[intExpiryDateAuthTR], i.[bitBCBreakdown], i.[strBCFlag], i.[bitBC1Enabled], i.[strBC1Type], i.[intBC1StartPos], i.[intBC1EndPos], i.[bitBC2Enabled], i.[strBC2Type], i.[intBC2StartPos], i.[intBC2EndPos], i.[bitBC3Enabled], i.[strBC3Type], i.[intBC3StartPos], i.[intBC3EndPos], i.[bitBC4Enabled], i.[strBC4Type], i.[intBC4StartPos], i.[intBC4EndPos], i.[bitBC5Enabled], i.[strBC5Type], i.[intBC5StartPos], i.[intBC5EndPos], i.[strDescription], i.[strWindow], i.[strValue], i.[decRetailValue], i.[strVendorName], i.[intDecimalQuantity], i.[decMovingAvgCost], i.[strSubCategory], i.[strSubCategoryGroup], i.[bitOtherCmp], i.[decSumManuf], i.[decTransferOrder], i.[decGoodsInTransit], vd.*
    FROM [dbo].[tblInvVend] v INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = v.[strPartNumber]
    LEFT JOIN [dbo].[tblVendors] vd ON vd.[strVendName] = v.[strVendName]
    WHERE (@strPartNumber IS NULL OR @strPartNumber = '' OR v.[strPartNumber] LIKE '%' + @strPartNumber + '%')
      AND (@strVendName IS NULL OR @strVendName = '' OR v.[strVendName] LIKE '%' + @strVendName + '%')
      AND (@strItemCode IS NULL OR @strItemCode = '' OR v.[strItemCode] LIKE '%' + @strItemCode + '%')
      AND (@strItemDesc IS NULL OR @strItemDesc = '' OR v.[strItemDesc] LIKE '%' + @strItemDesc + '%')
    ORDER BY v.[lngID];
END
GO

CREATE PROCEDURE [dbo].[AddtblInvVend]
    @strPartNumber nvarchar(50) = NULL,
    @strVendName nvarchar(255) = NULL,
    @strItemCode nvarchar(100) = NULL,
    @strItemDesc nvarchar(255) = NULL,
    @intWarrantyDays int = NULL,
    @decPrice decimal(19,4) = NULL,
    @bitPreferred bit = NULL,
    @decDiscPerc decimal(19,4) = NULL,
    @decLocalPrice decimal(19,4) = NULL,
    @decLandedCostFactor decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblInvVend] ([strPartNumber], [strVendName], [strItemCode], [strItemDesc], [intWarrantyDays], [decPrice], [bitPreferred], [decDiscPerc], [decLocalPrice], [decLandedCostFactor])
    VALUES (@strPartNumber, @strVendName, @strItemCode, @strItemDesc, @intWarrantyDays, @decPrice, @bitPreferred, @decDiscPerc, @decLocalPrice, @decLandedCostFactor);
    SELECT CAST(SCOPE_IDENTITY() AS int);
END
GO

CREATE PROCEDURE [dbo].[UpdatetblInvVend]
    @strPartNumber nvarchar(50) = NULL,
    @strVendName nvarchar(255) = NULL,
    @strItemCode nvarchar(100) = NULL,
    @strItemDesc nvarchar(255) = NULL,
    @intWarrantyDays int = NULL,
    @decPrice decimal(19,4) = NULL,
    @bitPreferred bit = NULL,
    @decDiscPerc decimal(19,4) = NULL,
    @decLocalPrice decimal(19,4) = NULL,
    @decLandedCostFactor decimal(19,4) = NULL,
    @lngID bigint = NULL
AS
BEGIN
    SET NOCOUNT ON;
    UPDATE [dbo].[tblInvVend] SET
        [strPartNumber] = @strPartNumber,
        [strVendName] = @strVendName,
        [strItemCode] = @strItemCode,
        [strItemDesc] = @strItemDesc,
        [intWarrantyDays] = @intWarrantyDays,
        [decPrice] = @decPrice,
        [bitPreferred] = @bitPreferred,
        [decDiscPerc] = @decDiscPerc,
        [decLocalPrice] = @decLocalPrice,
        [decLandedCostFactor] = @decLandedCostFactor
    WHERE [lngID] = @lngID;
END
GO

CREATE PROCEDURE [dbo].[DeletetblInvVend]
    @lngID bigint = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[tblInvVend] WHERE [lngID] = @lngID;
END
GO

CREATE PROCEDURE [dbo].[AddUpdatetblInvVend]
    @strPartNumber nvarchar(50) = NULL,
    @strVendName nvarchar(255) = NULL,
    @strItemCode nvarchar(100) = NULL,
    @strItemDesc nvarchar(255) = NULL,
    @intWarrantyDays int = NULL,
    @decPrice decimal(19,4) = NULL,
    @bitPreferred bit = NULL,
    @decDiscPerc decimal(19,4) = NULL,
    @decLocalPrice decimal(19,4) = NULL,
    @decLandedCostFactor decimal(19,4) = NULL,
    @lngID bigint = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF @lngID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblInvVend] WHERE [lngID] = @lngID)
    BEGIN
        UPDATE [dbo].[tblInvVend] SET
        [strPartNumber] = @strPartNumber,
        [strVendName] = @strVendName,
        [strItemCode] = @strItemCode,
        [strItemDesc] = @strItemDesc,
        [intWarrantyDays] = @intWarrantyDays,
        [decPrice] = @decPrice,
        [bitPreferred] = @bitPreferred,
        [decDiscPerc] = @decDiscPerc,
        [decLocalPrice] = @decLocalPrice,
        [decLandedCostFactor] = @decLandedCostFactor
        WHERE [lngID] = @lngID;
        SELECT CAST(@lngID AS int);
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblInvVend] ([strPartNumber], [strVendName], [strItemCode], [strItemDesc], [intWarrantyDays], [decPrice], [bitPreferred], [decDiscPerc], [decLocalPrice], [decLandedCostFactor])
        VALUES (@strPartNumber, @strVendName, @strItemCode, @strItemDesc, @intWarrantyDays, @decPrice, @bitPreferred, @decDiscPerc, @decLocalPrice, @decLandedCostFactor);
        SELECT CAST(SCOPE_IDENTITY() AS int);
    END
END
GO

CREATE PROCEDURE [dbo].[GettblInvByCriteria]
    @strPricelist nvarchar(100) = NULL,
    @strLocName nvarchar(100) = NULL,
    @intType nvarchar(100) = NULL,
    @Date nvarchar(30) = NULL,
    @FilterType int = NULL,
    @PageSize int = NULL,
    @PageNum int = NULL,
    @Search nvarchar(255) = NULL,
    @Category nvarchar(100) = NULL,
    @SubCategory nvarchar(100) = NULL,
    @SubCategoryGroup nvarchar(100) = NULL,
    @VendorName nvarchar(255) = NULL,
    @EmployeeName nvarchar(255) = NULL,
    @BomItem bit = NULL,
    @SNLotTrack bit = NULL,
    @ColumnName nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @AllLoc bit = CASE WHEN @strLocName IS NULL OR @strLocName IN ('', 'All', '<<All Locations>>') THEN 1 ELSE 0 END;
    DECLARE @RowCount int;
    SELECT @RowCount = COUNT(*)
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1);
    IF ISNULL(@PageSize, 0) <= 0
        SELECT i.[strPartNumber], i.[strDesc], i.[intType], i.[strCategory], i.[strSubCategory], i.[strSubCategoryGroup], i.[decLastPPUnit], i.[bitUseBOM], i.[bitInactive],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAvail] ELSE x.[decAvail] END AS [decSumAvail],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAlloc] ELSE x.[decAlloc] END AS [decSumAlloc],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnHand] ELSE x.[decOnHand] END AS [decSumOnHand],
        CASE WHEN @AllLoc = 1 THEN i.[decSumValue] ELSE x.[decValue] END AS [decSumValue],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnOrder] ELSE x.[decOnOrder] END AS [decSumOnOrder],
        CASE WHEN @AllLoc = 1 THEN i.[decSumManuf] ELSE x.[decManuf] END AS [decSumManuf],
        i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[bitInvSerialType], i.[strBarCode2], i.[bitTrackExpiryDate],
        @strPricelist AS [strPricelist],
        (SELECT TOP 1 p.[decSelling] FROM [dbo].[tblInvPrice] p INNER JOIN [dbo].[tblPriceListsByDate] d ON d.[uidPriceBasedID] = p.[uidPriceBasedID] AND d.[strPricelist] = p.[strPricelist]
          WHERE p.[strPartNumber] = i.[strPartNumber] AND p.[strPricelist] = @strPricelist AND (@Date IS NULL OR @Date = '' OR CAST(@Date AS datetime) BETWEEN d.[dteStartDate] AND d.[dteFinishDate])
          ORDER BY d.[dteStartDate] DESC) AS [decSelling],
        i.[intDecimalQuantity],
        CASE ISNULL(@FilterType, 0)
            WHEN 1 THEN (SELECT TOP 1 v.[strItemCode] FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName)
            WHEN 2 THEN (SELECT TOP 1 c.[strItemCode] FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName)
            ELSE '' END AS [strCuVeID],
        i.[decMovingAvgCost],
        (SELECT TOP 1 b.[decBudgetQty] FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetQty],
        (SELECT TOP 1 CASE b.[intBudgetFrequency] WHEN 0 THEN 'Yearly' WHEN 1 THEN 'Half Yearly' WHEN 2 THEN 'Quarterly' WHEN 3 THEN 'Monthly' WHEN 4 THEN 'Weekly' ELSE '' END
          FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetFrequency],
        i.[decTransferOrder], i.[decGoodsInTransit],
        @RowCount AS [intRowCount]
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
    ORDER BY CASE @ColumnName WHEN 'strDesc' THEN i.[strDesc] WHEN 'strCategory' THEN i.[strCategory] WHEN 'strBarCode' THEN i.[strBarCode] ELSE i.[strPartNumber] END, i.[strPartNumber];
    ELSE
        SELECT i.[strPartNumber], i.[strDesc], i.[intType], i.[strCategory], i.[strSubCategory], i.[strSubCategoryGroup], i.[decLastPPUnit], i.[bitUseBOM], i.[bitInactive],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAvail] ELSE x.[decAvail] END AS [decSumAvail],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAlloc] ELSE x.[decAlloc] END AS [decSumAlloc],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnHand] ELSE x.[decOnHand] END AS [decSumOnHand],
        CASE WHEN @AllLoc = 1 THEN i.[decSumValue] ELSE x.[decValue] END AS [decSumValue],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnOrder] ELSE x.[decOnOrder] END AS [decSumOnOrder],
        CASE WHEN @AllLoc = 1 THEN i.[decSumManuf] ELSE x.[decManuf] END AS [decSumManuf],
        i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[bitInvSerialType], i.[strBarCode2], i.[bitTrackExpiryDate],
        @strPricelist AS [strPricelist],
        (SELECT TOP 1 p.[decSelling] FROM [dbo].[tblInvPrice] p INNER JOIN [dbo].[tblPriceListsByDate] d ON d.[uidPriceBasedID] = p.[uidPriceBasedID] AND d.[strPricelist] = p.[strPricelist]
          WHERE p.[strPartNumber] = i.[strPartNumber] AND p.[strPricelist] = @strPricelist AND (@Date IS NULL OR @Date = '' OR CAST(@Date AS datetime) BETWEEN d.[dteStartDate] AND d.[dteFinishDate])
          ORDER BY d.[dteStartDate] DESC) AS [decSelling],
        i.[intDecimalQuantity],
        CASE ISNULL(@FilterType, 0)
            WHEN 1 THEN (SELECT TOP 1 v.[strItemCode] FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName)
            WHEN 2 THEN (SELECT TOP 1 c.[strItemCode] FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName)
            ELSE '' END AS [strCuVeID],
        i.[decMovingAvgCost],
        (SELECT TOP 1 b.[decBudgetQty] FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetQty],
        (SELECT TOP 1 CASE b.[intBudgetFrequency] WHEN 0 THEN 'Yearly' WHEN 1 THEN 'Half Yearly' WHEN 2 THEN 'Quarterly' WHEN 3 THEN 'Monthly' WHEN 4 THEN 'Weekly' ELSE '' END
          FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetFrequency],
        i.[decTransferOrder], i.[decGoodsInTransit],
        @RowCount AS [intRowCount]
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
    ORDER BY CASE @ColumnName WHEN 'strDesc' THEN i.[strDesc] WHEN 'strCategory' THEN i.[strCategory] WHEN 'strBarCode' THEN i.[strBarCode] ELSE i.[strPartNumber] END, i.[strPartNumber]
    OFFSET (CASE WHEN ISNULL(@PageNum, 1) < 1 THEN 0 ELSE @PageNum - 1 END) * @PageSize ROWS FETCH NEXT @PageSize ROWS ONLY;
END
GO

CREATE PROCEDURE [dbo].[GettblInvByCriteriaCount]
    @strPricelist nvarchar(100) = NULL,
    @strLocName nvarchar(100) = NULL,
    @intType nvarchar(100) = NULL,
    @Date nvarchar(30) = NULL,
    @FilterType int = NULL,
    @PageSize int = NULL,
    @PageNum int = NULL,
    @Search nvarchar(255) = NULL,
    @Category nvarchar(100) = NULL,
    @SubCategory nvarchar(100) = NULL,
    @SubCategoryGroup nvarchar(100) = NULL,
    @VendorName nvarchar(255) = NULL,
    @EmployeeName nvarchar(255) = NULL,
    @BomItem bit = NULL,
    @SNLotTrack bit = NULL,
    @ColumnName nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @AllLoc bit = CASE WHEN @strLocName IS NULL OR @strLocName IN ('', 'All', '<<All Locations>>') THEN 1 ELSE 0 END;
    SELECT COUNT(*) AS [intRowCount]
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1);
END
GO

CREATE PROCEDURE [dbo].[GettblInvByCriteriaByUser]
    @UserName nvarchar(100) = NULL,
    @strLocName nvarchar(100) = NULL,
    @intType nvarchar(100) = NULL,
    @Date nvarchar(30) = NULL,
    @FilterType int = NULL,
    @PageSize int = NULL,
    @PageNum int = NULL,
    @Search nvarchar(255) = NULL,
    @Category nvarchar(100) = NULL,
    @SubCategory nvarchar(100) = NULL,
    @SubCategoryGroup nvarchar(100) = NULL,
    @VendorName nvarchar(255) = NULL,
    @EmployeeName nvarchar(255) = NULL,
    @BomItem bit = NULL,
    @SNLotTrack bit = NULL,
    @ColumnName nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @AllLoc bit = CASE WHEN @strLocName IS NULL OR @strLocName IN ('', 'All', '<<All Locations>>') THEN 1 ELSE 0 END;
    DECLARE @strPricelist nvarchar(100) = NULL;
    DECLARE @RowCount int;
    SELECT @RowCount = COUNT(*)
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
      AND (NOT EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory])
           OR EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory] AND s.[strUserName] = @UserName));
    IF ISNULL(@PageSize, 0) <= 0
        SELECT i.[strPartNumber], i.[strDesc], i.[intType], i.[strCategory], i.[strSubCategory], i.[strSubCategoryGroup], i.[decLastPPUnit], i.[bitUseBOM], i.[bitInactive],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAvail] ELSE x.[decAvail] END AS [decSumAvail],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAlloc] ELSE x.[decAlloc] END AS [decSumAlloc],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnHand] ELSE x.[decOnHand] END AS [decSumOnHand],
        CASE WHEN @AllLoc = 1 THEN i.[decSumValue] ELSE x.[decValue] END AS [decSumValue],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnOrder] ELSE x.[decOnOrder] END AS [decSumOnOrder],
        CASE WHEN @AllLoc = 1 THEN i.[decSumManuf] ELSE x.[decManuf] END AS [decSumManuf],
        i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[bitInvSerialType], i.[strBarCode2], i.[bitTrackExpiryDate],
        @strPricelist AS [strPricelist],
        (SELECT TOP 1 p.[decSelling] FROM [dbo].[tblInvPrice] p INNER JOIN [dbo].[tblPriceListsByDate] d ON d.[uidPriceBasedID] = p.[uidPriceBasedID] AND d.[strPricelist] = p.[strPricelist]
          WHERE p.[strPartNumber] = i.[strPartNumber] AND p.[strPricelist] = @strPricelist AND (@Date IS NULL OR @Date = '' OR CAST(@Date AS datetime) BETWEEN d.[dteStartDate] AND d.[dteFinishDate])
          ORDER BY d.[dteStartDate] DESC) AS [decSelling],
        i.[intDecimalQuantity],
        CASE ISNULL(@FilterType, 0)
            WHEN 1 THEN (SELECT TOP 1 v.[strItemCode] FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName)
            WHEN 2 THEN (SELECT TOP 1 c.[strItemCode] FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName)
            ELSE '' END AS [strCuVeID],
        i.[decMovingAvgCost],
        (SELECT TOP 1 b.[decBudgetQty] FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetQty],
        (SELECT TOP 1 CASE b.[intBudgetFrequency] WHEN 0 THEN 'Yearly' WHEN 1 THEN 'Half Yearly' WHEN 2 THEN 'Quarterly' WHEN 3 THEN 'Monthly' WHEN 4 THEN 'Weekly' ELSE '' END
          FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetFrequency],
        i.[decTransferOrder], i.[decGoodsInTransit],
        @RowCount AS [intRowCount]
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
      AND (NOT EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory])
           OR EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory] AND s.[strUserName] = @UserName))
    ORDER BY CASE @ColumnName WHEN 'strDesc' THEN i.[strDesc] WHEN 'strCategory' THEN i.[strCategory] WHEN 'strBarCode' THEN i.[strBarCode] ELSE i.[strPartNumber] END, i.[strPartNumber];
    ELSE
        SELECT i.[strPartNumber], i.[strDesc], i.[intType], i.[strCategory], i.[strSubCategory], i.[strSubCategoryGroup], i.[decLastPPUnit], i.[bitUseBOM], i.[bitInactive],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAvail] ELSE x.[decAvail] END AS [decSumAvail],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAlloc] ELSE x.[decAlloc] END AS [decSumAlloc],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnHand] ELSE x.[decOnHand] END AS [decSumOnHand],
        CASE WHEN @AllLoc = 1 THEN i.[decSumValue] ELSE x.[decValue] END AS [decSumValue],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnOrder] ELSE x.[decOnOrder] END AS [decSumOnOrder],
        CASE WHEN @AllLoc = 1 THEN i.[decSumManuf] ELSE x.[decManuf] END AS [decSumManuf],
        i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[bitInvSerialType], i.[strBarCode2], i.[bitTrackExpiryDate],
        @strPricelist AS [strPricelist],
        (SELECT TOP 1 p.[decSelling] FROM [dbo].[tblInvPrice] p INNER JOIN [dbo].[tblPriceListsByDate] d ON d.[uidPriceBasedID] = p.[uidPriceBasedID] AND d.[strPricelist] = p.[strPricelist]
          WHERE p.[strPartNumber] = i.[strPartNumber] AND p.[strPricelist] = @strPricelist AND (@Date IS NULL OR @Date = '' OR CAST(@Date AS datetime) BETWEEN d.[dteStartDate] AND d.[dteFinishDate])
          ORDER BY d.[dteStartDate] DESC) AS [decSelling],
        i.[intDecimalQuantity],
        CASE ISNULL(@FilterType, 0)
            WHEN 1 THEN (SELECT TOP 1 v.[strItemCode] FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName)
            WHEN 2 THEN (SELECT TOP 1 c.[strItemCode] FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName)
            ELSE '' END AS [strCuVeID],
        i.[decMovingAvgCost],
        (SELECT TOP 1 b.[decBudgetQty] FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetQty],
        (SELECT TOP 1 CASE b.[intBudgetFrequency] WHEN 0 THEN 'Yearly' WHEN 1 THEN 'Half Yearly' WHEN 2 THEN 'Quarterly' WHEN 3 THEN 'Monthly' WHEN 4 THEN 'Weekly' ELSE '' END
          FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetFrequency],
        i.[decTransferOrder], i.[decGoodsInTransit],
        @RowCount AS [intRowCount]
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
      AND (NOT EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory])
           OR EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory] AND s.[strUserName] = @UserName))
    ORDER BY CASE @ColumnName WHEN 'strDesc' THEN i.[strDesc] WHEN 'strCategory' THEN i.[strCategory] WHEN 'strBarCode' THEN i.[strBarCode] ELSE i.[strPartNumber] END, i.[strPartNumber]
    OFFSET (CASE WHEN ISNULL(@PageNum, 1) < 1 THEN 0 ELSE @PageNum - 1 END) * @PageSize ROWS FETCH NEXT @PageSize ROWS ONLY;
END
GO

CREATE PROCEDURE [dbo].[GettblInvByCriteriaByUserCount]
    @UserName nvarchar(100) = NULL,
    @strLocName nvarchar(100) = NULL,
    @intType nvarchar(100) = NULL,
    @Date nvarchar(30) = NULL,
    @FilterType int = NULL,
    @PageSize int = NULL,
    @PageNum int = NULL,
    @Search nvarchar(255) = NULL,
    @Category nvarchar(100) = NULL,
    @SubCategory nvarchar(100) = NULL,
    @SubCategoryGroup nvarchar(100) = NULL,
    @VendorName nvarchar(255) = NULL,
    @EmployeeName nvarchar(255) = NULL,
    @BomItem bit = NULL,
    @SNLotTrack bit = NULL,
    @ColumnName nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @AllLoc bit = CASE WHEN @strLocName IS NULL OR @strLocName IN ('', 'All', '<<All Locations>>') THEN 1 ELSE 0 END;
    SELECT COUNT(*) AS [intRowCount]
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
      AND (NOT EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory])
           OR EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory] AND s.[strUserName] = @UserName));
END
GO

CREATE PROCEDURE [dbo].[GettblInvByCriteriaByUserByPriceList]
    @UserName nvarchar(100) = NULL,
    @PriceList nvarchar(100) = NULL,
    @strLocName nvarchar(100) = NULL,
    @intType nvarchar(100) = NULL,
    @Date nvarchar(30) = NULL,
    @FilterType int = NULL,
    @PageSize int = NULL,
    @PageNum int = NULL,
    @Search nvarchar(255) = NULL,
    @Category nvarchar(100) = NULL,
    @SubCategory nvarchar(100) = NULL,
    @SubCategoryGroup nvarchar(100) = NULL,
    @VendorName nvarchar(255) = NULL,
    @EmployeeName nvarchar(255) = NULL,
    @BomItem bit = NULL,
    @SNLotTrack bit = NULL,
    @ColumnName nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @AllLoc bit = CASE WHEN @strLocName IS NULL OR @strLocName IN ('', 'All', '<<All Locations>>') THEN 1 ELSE 0 END;
    DECLARE @strPricelist nvarchar(100) = @PriceList;
    DECLARE @RowCount int;
    SELECT @RowCount = COUNT(*)
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
      AND (NOT EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory])
           OR EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory] AND s.[strUserName] = @UserName));
    IF ISNULL(@PageSize, 0) <= 0
        SELECT i.[strPartNumber], i.[strDesc], i.[intType], i.[strCategory], i.[strSubCategory], i.[strSubCategoryGroup], i.[decLastPPUnit], i.[bitUseBOM], i.[bitInactive],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAvail] ELSE x.[decAvail] END AS [decSumAvail],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAlloc] ELSE x.[decAlloc] END AS [decSumAlloc],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnHand] ELSE x.[decOnHand] END AS [decSumOnHand],
        CASE WHEN @AllLoc = 1 THEN i.[decSumValue] ELSE x.[decValue] END AS [decSumValue],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnOrder] ELSE x.[decOnOrder] END AS [decSumOnOrder],
        CASE WHEN @AllLoc = 1 THEN i.[decSumManuf] ELSE x.[decManuf] END AS [decSumManuf],
        i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[bitInvSerialType], i.[strBarCode2], i.[bitTrackExpiryDate],
        @strPricelist AS [strPricelist],
        (SELECT TOP 1 p.[decSelling] FROM [dbo].[tblInvPrice] p INNER JOIN [dbo].[tblPriceListsByDate] d ON d.[uidPriceBasedID] = p.[uidPriceBasedID] AND d.[strPricelist] = p.[strPricelist]
          WHERE p.[strPartNumber] = i.[strPartNumber] AND p.[strPricelist] = @strPricelist AND (@Date IS NULL OR @Date = '' OR CAST(@Date AS datetime) BETWEEN d.[dteStartDate] AND d.[dteFinishDate])
          ORDER BY d.[dteStartDate] DESC) AS [decSelling],
        i.[intDecimalQuantity],
        CASE ISNULL(@FilterType, 0)
            WHEN 1 THEN (SELECT TOP 1 v.[strItemCode] FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName)
            WHEN 2 THEN (SELECT TOP 1 c.[strItemCode] FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName)
            ELSE '' END AS [strCuVeID],
        i.[decMovingAvgCost],
        (SELECT TOP 1 b.[decBudgetQty] FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetQty],
        (SELECT TOP 1 CASE b.[intBudgetFrequency] WHEN 0 THEN 'Yearly' WHEN 1 THEN 'Half Yearly' WHEN 2 THEN 'Quarterly' WHEN 3 THEN 'Monthly' WHEN 4 THEN 'Weekly' ELSE '' END
          FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetFrequency],
        i.[decTransferOrder], i.[decGoodsInTransit],
        @RowCount AS [intRowCount]
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
      AND (NOT EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory])
           OR EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory] AND s.[strUserName] = @UserName))
    ORDER BY CASE @ColumnName WHEN 'strDesc' THEN i.[strDesc] WHEN 'strCategory' THEN i.[strCategory] WHEN 'strBarCode' THEN i.[strBarCode] ELSE i.[strPartNumber] END, i.[strPartNumber];
    ELSE
        SELECT i.[strPartNumber], i.[strDesc], i.[intType], i.[strCategory], i.[strSubCategory], i.[strSubCategoryGroup], i.[decLastPPUnit], i.[bitUseBOM], i.[bitInactive],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAvail] ELSE x.[decAvail] END AS [decSumAvail],
        CASE WHEN @AllLoc = 1 THEN i.[decSumAlloc] ELSE x.[decAlloc] END AS [decSumAlloc],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnHand] ELSE x.[decOnHand] END AS [decSumOnHand],
        CASE WHEN @AllLoc = 1 THEN i.[decSumValue] ELSE x.[decValue] END AS [decSumValue],
        CASE WHEN @AllLoc = 1 THEN i.[decSumOnOrder] ELSE x.[decOnOrder] END AS [decSumOnOrder],
        CASE WHEN @AllLoc = 1 THEN i.[decSumManuf] ELSE x.[decManuf] END AS [decSumManuf],
        i.[strField1], i.[strField2], i.[strField3], i.[strField4], i.[strField5], i.[strField6], i.[strBarCode], i.[bitInvSerialType], i.[strBarCode2], i.[bitTrackExpiryDate],
        @strPricelist AS [strPricelist],
        (SELECT TOP 1 p.[decSelling] FROM [dbo].[tblInvPrice] p INNER JOIN [dbo].[tblPriceListsByDate] d ON d.[uidPriceBasedID] = p.[uidPriceBasedID] AND d.[strPricelist] = p.[strPricelist]
          WHERE p.[strPartNumber] = i.[strPartNumber] AND p.[strPricelist] = @strPricelist AND (@Date IS NULL OR @Date = '' OR CAST(@Date AS datetime) BETWEEN d.[dteStartDate] AND d.[dteFinishDate])
          ORDER BY d.[dteStartDate] DESC) AS [decSelling],
        i.[intDecimalQuantity],
        CASE ISNULL(@FilterType, 0)
            WHEN 1 THEN (SELECT TOP 1 v.[strItemCode] FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName)
            WHEN 2 THEN (SELECT TOP 1 c.[strItemCode] FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName)
            ELSE '' END AS [strCuVeID],
        i.[decMovingAvgCost],
        (SELECT TOP 1 b.[decBudgetQty] FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetQty],
        (SELECT TOP 1 CASE b.[intBudgetFrequency] WHEN 0 THEN 'Yearly' WHEN 1 THEN 'Half Yearly' WHEN 2 THEN 'Quarterly' WHEN 3 THEN 'Monthly' WHEN 4 THEN 'Weekly' ELSE '' END
          FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName) AS [BudgetFrequency],
        i.[decTransferOrder], i.[decGoodsInTransit],
        @RowCount AS [intRowCount]
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
      AND (NOT EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory])
           OR EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory] AND s.[strUserName] = @UserName))
    ORDER BY CASE @ColumnName WHEN 'strDesc' THEN i.[strDesc] WHEN 'strCategory' THEN i.[strCategory] WHEN 'strBarCode' THEN i.[strBarCode] ELSE i.[strPartNumber] END, i.[strPartNumber]
    OFFSET (CASE WHEN ISNULL(@PageNum, 1) < 1 THEN 0 ELSE @PageNum - 1 END) * @PageSize ROWS FETCH NEXT @PageSize ROWS ONLY;
END
GO

CREATE PROCEDURE [dbo].[GettblInvByCriteriaByUserByPriceListCount]
    @UserName nvarchar(100) = NULL,
    @PriceList nvarchar(100) = NULL,
    @strLocName nvarchar(100) = NULL,
    @intType nvarchar(100) = NULL,
    @Date nvarchar(30) = NULL,
    @FilterType int = NULL,
    @PageSize int = NULL,
    @PageNum int = NULL,
    @Search nvarchar(255) = NULL,
    @Category nvarchar(100) = NULL,
    @SubCategory nvarchar(100) = NULL,
    @SubCategoryGroup nvarchar(100) = NULL,
    @VendorName nvarchar(255) = NULL,
    @EmployeeName nvarchar(255) = NULL,
    @BomItem bit = NULL,
    @SNLotTrack bit = NULL,
    @ColumnName nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @AllLoc bit = CASE WHEN @strLocName IS NULL OR @strLocName IN ('', 'All', '<<All Locations>>') THEN 1 ELSE 0 END;
    SELECT COUNT(*) AS [intRowCount]
    FROM [dbo].[tblInv] i
    LEFT JOIN [dbo].[tblInvExt] x ON x.[strPartNumber] = i.[strPartNumber] AND x.[strLocName] = @strLocName
    WHERE (@intType IS NULL OR @intType = '' OR CAST(i.[intType] AS nvarchar(10)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](REPLACE(@intType, '"', ''), ',')))
      AND (@AllLoc = 1 OR x.[strLocName] IS NOT NULL)
      AND (@Search IS NULL OR @Search = '' OR i.[strPartNumber] LIKE '%' + @Search + '%' OR i.[strDesc] LIKE '%' + @Search + '%' OR i.[strBarCode] LIKE '%' + @Search + '%')
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@SubCategoryGroup IS NULL OR @SubCategoryGroup = '' OR i.[strSubCategoryGroup] = @SubCategoryGroup)
      AND (ISNULL(@FilterType, 0) <> 1 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strVendName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 2 OR @VendorName IS NULL OR @VendorName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblInvCust] c WHERE c.[strPartNumber] = i.[strPartNumber] AND c.[strCustName] = @VendorName))
      AND (ISNULL(@FilterType, 0) <> 3 OR @EmployeeName IS NULL OR @EmployeeName = '' OR EXISTS (SELECT 1 FROM [dbo].[tblEmpItemBudgetDT] b WHERE b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @EmployeeName))
      AND (ISNULL(@BomItem, 0) = 0 OR i.[bitUseBOM] = 1)
      AND (ISNULL(@SNLotTrack, 0) = 0 OR i.[bitInvSerialType] = 1)
      AND (NOT EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory])
           OR EXISTS (SELECT 1 FROM [dbo].[tblInvCatSec] s WHERE s.[strCategory] = i.[strCategory] AND s.[strUserName] = @UserName));
END
GO

-- ===========================================================================================
-- 010 Palladium.DAL: fixed assets, accounts, bins, customers, users, report set-up
-- ===========================================================================================

CREATE PROCEDURE [dbo].[prDepreciationMethods_Delete]
    @strCode nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblDepreciationMethodYears] WHERE [strCode] = @strCode;
    DELETE FROM [dbo].[tblDepreciationMethods] WHERE [strCode] = @strCode;
END
GO

CREATE PROCEDURE [dbo].[prDepreciationMethods_Save]
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @intCalculationMethod int = NULL,
    @decPercentage decimal(19,4) = NULL,
    @intYears int = NULL,
    @decIniPercentage decimal(19,4) = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblDepreciationMethods] WHERE [strCode] = @strCode)
        UPDATE [dbo].[tblDepreciationMethods] SET
            [strDescription] = ISNULL(@strDescription, [strDescription]),
            [intCalculationMethod] = ISNULL(@intCalculationMethod, [intCalculationMethod]),
            [decPercentage] = ISNULL(@decPercentage, [decPercentage]),
            [intYears] = ISNULL(@intYears, [intYears]),
            [decIniPercentage] = ISNULL(@decIniPercentage, [decIniPercentage]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive])
        WHERE [strCode] = @strCode;
    ELSE
        INSERT INTO [dbo].[tblDepreciationMethods] ([strCode], [strDescription], [intCalculationMethod], [decPercentage], [intYears], [decIniPercentage], [bitInactive])
        VALUES (@strCode, @strDescription, @intCalculationMethod, ISNULL(@decPercentage, 0), @intYears, ISNULL(@decIniPercentage, 0), ISNULL(@bitInactive, 0));
END
GO

CREATE PROCEDURE [dbo].[prDepreciationMethods_Search]
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @intCalculationMethod int = NULL,
    @decPercentage decimal(19,4) = NULL,
    @intYears int = NULL,
    @decIniPercentage decimal(19,4) = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[strDescription], t.[intCalculationMethod], t.[decPercentage], CAST(t.[intYears] AS decimal(19,4)) AS [intYears], t.[decIniPercentage], t.[bitInactive]
    FROM [dbo].[tblDepreciationMethods] t
    WHERE (@strCode IS NULL OR t.[strCode] = @strCode)
      AND (@strDescription IS NULL OR t.[strDescription] = @strDescription)
      AND (@intCalculationMethod IS NULL OR t.[intCalculationMethod] = @intCalculationMethod)
      AND (@decPercentage IS NULL OR t.[decPercentage] = @decPercentage)
      AND (@intYears IS NULL OR t.[intYears] = @intYears)
      AND (@decIniPercentage IS NULL OR t.[decIniPercentage] = @decIniPercentage)
      AND (@bitInactive IS NULL OR t.[bitInactive] = @bitInactive)
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prDepreciationMethods_Select]
    @strCode nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[strDescription], t.[intCalculationMethod], t.[decPercentage], t.[intYears], t.[decIniPercentage], t.[bitInactive]
    FROM [dbo].[tblDepreciationMethods] t
    WHERE t.[strCode] = @strCode
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prDepreciationMethods_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[strDescription], t.[intCalculationMethod], t.[decPercentage], t.[intYears], t.[decIniPercentage], t.[bitInactive]
    FROM [dbo].[tblDepreciationMethods] t
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prDepreciationMethods_SearchParamWise]
    @bitIncludeInactive bit = NULL,
    @strSearch nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[strDescription], t.[intCalculationMethod], t.[decPercentage], t.[intYears], t.[decIniPercentage], t.[bitInactive]
    FROM [dbo].[tblDepreciationMethods] t
    WHERE (@bitIncludeInactive = 1 OR ISNULL(t.[bitInactive], 0) = 0)
      AND (@strSearch IS NULL OR @strSearch = '' OR t.[strCode] LIKE '%' + @strSearch + '%' OR t.[strDescription] LIKE '%' + @strSearch + '%')
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prDepreciationMethodYears_Save]
    @strCode nvarchar(100) = NULL,
    @intYearNumber int = NULL,
    @decPercentage decimal(19,4) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblDepreciationMethodYears] WHERE [strCode] = @strCode AND [intYearNumber] = @intYearNumber)
        UPDATE [dbo].[tblDepreciationMethodYears] SET
            [decPercentage] = ISNULL(@decPercentage, [decPercentage])
        WHERE [strCode] = @strCode AND [intYearNumber] = @intYearNumber;
    ELSE
        INSERT INTO [dbo].[tblDepreciationMethodYears] ([strCode], [intYearNumber], [decPercentage])
        VALUES (@strCode, @intYearNumber, ISNULL(@decPercentage, 0));
END
GO

CREATE PROCEDURE [dbo].[prDepreciationMethodYears_Search]
    @strCode nvarchar(100) = NULL,
    @intYearNumber int = NULL,
    @decPercentage decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[intYearNumber], t.[decPercentage]
    FROM [dbo].[tblDepreciationMethodYears] t
    WHERE (@strCode IS NULL OR t.[strCode] = @strCode)
      AND (@intYearNumber IS NULL OR t.[intYearNumber] = @intYearNumber)
      AND (@decPercentage IS NULL OR t.[decPercentage] = @decPercentage)
    ORDER BY t.[strCode], t.[intYearNumber];
END
GO

CREATE PROCEDURE [dbo].[prDepreciationMethodYears_Delete]
    @strCode nvarchar(100) = NULL,
    @intYearNumber int = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblDepreciationMethodYears] WHERE [strCode] = @strCode AND [intYearNumber] = @intYearNumber;
END
GO

CREATE PROCEDURE [dbo].[prDisposalMethods_Delete]
    @strCode nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblDisposalMethods] WHERE [strCode] = @strCode;
END
GO

CREATE PROCEDURE [dbo].[prDisposalMethods_Save]
    @lngID bigint = NULL,
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblDisposalMethods] WHERE [strCode] = @strCode)
        UPDATE [dbo].[tblDisposalMethods] SET
            [lngID] = ISNULL(@lngID, [lngID]),
            [strDescription] = ISNULL(@strDescription, [strDescription]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive])
        WHERE [strCode] = @strCode;
    ELSE
        INSERT INTO [dbo].[tblDisposalMethods] ([lngID], [strCode], [strDescription], [bitInactive])
        VALUES (@lngID, @strCode, @strDescription, ISNULL(@bitInactive, 0));
END
GO

CREATE PROCEDURE [dbo].[prDisposalMethods_Search]
    @lngID bigint = NULL,
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[lngID], t.[strDescription], t.[bitInactive]
    FROM [dbo].[tblDisposalMethods] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strCode IS NULL OR t.[strCode] = @strCode)
      AND (@strDescription IS NULL OR t.[strDescription] = @strDescription)
      AND (@bitInactive IS NULL OR t.[bitInactive] = @bitInactive)
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prDisposalMethods_Select]
    @strCode nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[lngID], t.[strDescription], t.[bitInactive]
    FROM [dbo].[tblDisposalMethods] t
    WHERE t.[strCode] = @strCode
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prDisposalMethods_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[lngID], t.[strDescription], t.[bitInactive]
    FROM [dbo].[tblDisposalMethods] t
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prDisposalMethods_SearchParamWise]
    @bitIncludeInactive bit = NULL,
    @strSearch nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[lngID], t.[strDescription], t.[bitInactive]
    FROM [dbo].[tblDisposalMethods] t
    WHERE (@bitIncludeInactive = 1 OR ISNULL(t.[bitInactive], 0) = 0)
      AND (@strSearch IS NULL OR @strSearch = '' OR t.[strCode] LIKE '%' + @strSearch + '%' OR t.[strDescription] LIKE '%' + @strSearch + '%')
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prCostTypes_Delete]
    @strCode nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblCostTypes] WHERE [strCode] = @strCode;
END
GO

CREATE PROCEDURE [dbo].[prCostTypes_Save]
    @lngID bigint = NULL,
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @strUOM nvarchar(100) = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblCostTypes] WHERE [strCode] = @strCode)
        UPDATE [dbo].[tblCostTypes] SET
            [lngID] = ISNULL(@lngID, [lngID]),
            [strDescription] = ISNULL(@strDescription, [strDescription]),
            [strUOM] = ISNULL(@strUOM, [strUOM]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive])
        WHERE [strCode] = @strCode;
    ELSE
        INSERT INTO [dbo].[tblCostTypes] ([lngID], [strCode], [strDescription], [strUOM], [bitInactive])
        VALUES (@lngID, @strCode, @strDescription, @strUOM, ISNULL(@bitInactive, 0));
END
GO

CREATE PROCEDURE [dbo].[prCostTypes_Search]
    @lngID bigint = NULL,
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @strUOM nvarchar(100) = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[lngID], t.[strDescription], t.[strUOM], t.[bitInactive]
    FROM [dbo].[tblCostTypes] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strCode IS NULL OR t.[strCode] = @strCode)
      AND (@strDescription IS NULL OR t.[strDescription] = @strDescription)
      AND (@strUOM IS NULL OR t.[strUOM] = @strUOM)
      AND (@bitInactive IS NULL OR t.[bitInactive] = @bitInactive)
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prCostTypes_Select]
    @strCode nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[lngID], t.[strDescription], t.[strUOM], t.[bitInactive]
    FROM [dbo].[tblCostTypes] t
    WHERE t.[strCode] = @strCode
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prCostTypes_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[lngID], t.[strDescription], t.[strUOM], t.[bitInactive]
    FROM [dbo].[tblCostTypes] t
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prCostTypes_SearchParamWise]
    @bitIncludeInactive bit = NULL,
    @strSearch nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[lngID], t.[strDescription], t.[strUOM], t.[bitInactive]
    FROM [dbo].[tblCostTypes] t
    WHERE (@bitIncludeInactive = 1 OR ISNULL(t.[bitInactive], 0) = 0)
      AND (@strSearch IS NULL OR @strSearch = '' OR t.[strCode] LIKE '%' + @strSearch + '%' OR t.[strDescription] LIKE '%' + @strSearch + '%')
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prAssetTypes_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[strDescription], t.[intDepAccNo], t.[intExpAccNo], t.[intAssetAccNo], t.[intRepairAccNo], t.[strDepreciationCode1], t.[blnUpdateGLCode1], t.[strDepreciationCode2], t.[blnUpdateGLCode2], t.[strDepreciationCode3], t.[blnUpdateGLCode3], t.[strDepreciationCode4], t.[blnUpdateGLCode4], t.[strDepreciationCode5], t.[blnUpdateGLCode5], t.[bitInactive], t.[blnNBVDisplay1], t.[blnNBVDisplay2], t.[blnNBVDisplay3], t.[blnNBVDisplay4], t.[blnNBVDisplay5], t.[strProfitLossOnSaleAccNo]
    FROM [dbo].[tblAssetTypes] t
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prAssetTypes_SearchParamWise]
    @bitIncludeInactive bit = NULL,
    @strSearch nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[strDescription], t.[intDepAccNo], t.[intExpAccNo], t.[intAssetAccNo], t.[intRepairAccNo], t.[strDepreciationCode1], t.[blnUpdateGLCode1], t.[strDepreciationCode2], t.[blnUpdateGLCode2], t.[strDepreciationCode3], t.[blnUpdateGLCode3], t.[strDepreciationCode4], t.[blnUpdateGLCode4], t.[strDepreciationCode5], t.[blnUpdateGLCode5], t.[bitInactive], t.[blnNBVDisplay1], t.[blnNBVDisplay2], t.[blnNBVDisplay3], t.[blnNBVDisplay4], t.[blnNBVDisplay5], t.[strProfitLossOnSaleAccNo]
    FROM [dbo].[tblAssetTypes] t
    WHERE (@bitIncludeInactive = 1 OR ISNULL(t.[bitInactive], 0) = 0)
      AND (@strSearch IS NULL OR @strSearch = '' OR t.[strCode] LIKE '%' + @strSearch + '%' OR t.[strDescription] LIKE '%' + @strSearch + '%')
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prAssetTypes_Delete]
    @strCode nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAssetTypes] WHERE [strCode] = @strCode;
END
GO

CREATE PROCEDURE [dbo].[prAssetTypes_Save]
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @intDepAccNo nvarchar(100) = NULL,
    @intExpAccNo nvarchar(100) = NULL,
    @intAssetAccNo nvarchar(100) = NULL,
    @intRepairAccNo nvarchar(100) = NULL,
    @strDepreciationCode1 nvarchar(100) = NULL,
    @blnUpdateGLCode1 bit = NULL,
    @strDepreciationCode2 nvarchar(100) = NULL,
    @blnUpdateGLCode2 bit = NULL,
    @strDepreciationCode3 nvarchar(100) = NULL,
    @blnUpdateGLCode3 bit = NULL,
    @strDepreciationCode4 nvarchar(100) = NULL,
    @blnUpdateGLCode4 bit = NULL,
    @strDepreciationCode5 nvarchar(100) = NULL,
    @blnUpdateGLCode5 bit = NULL,
    @bitInactive bit = NULL,
    @blnNBVDisplay1 bit = NULL,
    @blnNBVDisplay2 bit = NULL,
    @blnNBVDisplay3 bit = NULL,
    @blnNBVDisplay4 bit = NULL,
    @blnNBVDisplay5 bit = NULL,
    @strProfitLossOnSaleAccNo nvarchar(100) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblAssetTypes] WHERE [strCode] = @strCode)
        UPDATE [dbo].[tblAssetTypes] SET
            [strDescription] = ISNULL(@strDescription, [strDescription]),
            [intDepAccNo] = ISNULL(@intDepAccNo, [intDepAccNo]),
            [intExpAccNo] = ISNULL(@intExpAccNo, [intExpAccNo]),
            [intAssetAccNo] = ISNULL(@intAssetAccNo, [intAssetAccNo]),
            [intRepairAccNo] = ISNULL(@intRepairAccNo, [intRepairAccNo]),
            [strDepreciationCode1] = ISNULL(@strDepreciationCode1, [strDepreciationCode1]),
            [blnUpdateGLCode1] = ISNULL(@blnUpdateGLCode1, [blnUpdateGLCode1]),
            [strDepreciationCode2] = ISNULL(@strDepreciationCode2, [strDepreciationCode2]),
            [blnUpdateGLCode2] = ISNULL(@blnUpdateGLCode2, [blnUpdateGLCode2]),
            [strDepreciationCode3] = ISNULL(@strDepreciationCode3, [strDepreciationCode3]),
            [blnUpdateGLCode3] = ISNULL(@blnUpdateGLCode3, [blnUpdateGLCode3]),
            [strDepreciationCode4] = ISNULL(@strDepreciationCode4, [strDepreciationCode4]),
            [blnUpdateGLCode4] = ISNULL(@blnUpdateGLCode4, [blnUpdateGLCode4]),
            [strDepreciationCode5] = ISNULL(@strDepreciationCode5, [strDepreciationCode5]),
            [blnUpdateGLCode5] = ISNULL(@blnUpdateGLCode5, [blnUpdateGLCode5]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive]),
            [blnNBVDisplay1] = ISNULL(@blnNBVDisplay1, [blnNBVDisplay1]),
            [blnNBVDisplay2] = ISNULL(@blnNBVDisplay2, [blnNBVDisplay2]),
            [blnNBVDisplay3] = ISNULL(@blnNBVDisplay3, [blnNBVDisplay3]),
            [blnNBVDisplay4] = ISNULL(@blnNBVDisplay4, [blnNBVDisplay4]),
            [blnNBVDisplay5] = ISNULL(@blnNBVDisplay5, [blnNBVDisplay5]),
            [strProfitLossOnSaleAccNo] = ISNULL(@strProfitLossOnSaleAccNo, [strProfitLossOnSaleAccNo])
        WHERE [strCode] = @strCode;
    ELSE
        INSERT INTO [dbo].[tblAssetTypes] ([strCode], [strDescription], [intDepAccNo], [intExpAccNo], [intAssetAccNo], [intRepairAccNo], [strDepreciationCode1], [blnUpdateGLCode1], [strDepreciationCode2], [blnUpdateGLCode2], [strDepreciationCode3], [blnUpdateGLCode3], [strDepreciationCode4], [blnUpdateGLCode4], [strDepreciationCode5], [blnUpdateGLCode5], [bitInactive], [blnNBVDisplay1], [blnNBVDisplay2], [blnNBVDisplay3], [blnNBVDisplay4], [blnNBVDisplay5], [strProfitLossOnSaleAccNo])
        VALUES (@strCode, @strDescription, @intDepAccNo, @intExpAccNo, @intAssetAccNo, @intRepairAccNo, @strDepreciationCode1, ISNULL(@blnUpdateGLCode1, 0), @strDepreciationCode2, ISNULL(@blnUpdateGLCode2, 0), @strDepreciationCode3, ISNULL(@blnUpdateGLCode3, 0), @strDepreciationCode4, ISNULL(@blnUpdateGLCode4, 0), @strDepreciationCode5, ISNULL(@blnUpdateGLCode5, 0), ISNULL(@bitInactive, 0), ISNULL(@blnNBVDisplay1, 0), ISNULL(@blnNBVDisplay2, 0), ISNULL(@blnNBVDisplay3, 0), ISNULL(@blnNBVDisplay4, 0), ISNULL(@blnNBVDisplay5, 0), @strProfitLossOnSaleAccNo);
END
GO

CREATE PROCEDURE [dbo].[prAssetTypes_Search]
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @intDepAccNo nvarchar(100) = NULL,
    @intExpAccNo nvarchar(100) = NULL,
    @intAssetAccNo nvarchar(100) = NULL,
    @intRepairAccNo nvarchar(100) = NULL,
    @strDepreciationCode1 nvarchar(100) = NULL,
    @blnUpdateGLCode1 bit = NULL,
    @strDepreciationCode2 nvarchar(100) = NULL,
    @blnUpdateGLCode2 bit = NULL,
    @strDepreciationCode3 nvarchar(100) = NULL,
    @blnUpdateGLCode3 bit = NULL,
    @strDepreciationCode4 nvarchar(100) = NULL,
    @blnUpdateGLCode4 bit = NULL,
    @strDepreciationCode5 nvarchar(100) = NULL,
    @blnUpdateGLCode5 bit = NULL,
    @bitInactive bit = NULL,
    @blnNBVDisplay1 bit = NULL,
    @blnNBVDisplay2 bit = NULL,
    @blnNBVDisplay3 bit = NULL,
    @blnNBVDisplay4 bit = NULL,
    @blnNBVDisplay5 bit = NULL,
    @strProfitLossOnSaleAccNo nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[strDescription], t.[intDepAccNo], t.[intExpAccNo], t.[intAssetAccNo], t.[intRepairAccNo], t.[strDepreciationCode1], t.[blnUpdateGLCode1], t.[strDepreciationCode2], t.[blnUpdateGLCode2], t.[strDepreciationCode3], t.[blnUpdateGLCode3], t.[strDepreciationCode4], t.[blnUpdateGLCode4], t.[strDepreciationCode5], t.[blnUpdateGLCode5], t.[bitInactive], t.[blnNBVDisplay1], t.[blnNBVDisplay2], t.[blnNBVDisplay3], t.[blnNBVDisplay4], t.[blnNBVDisplay5], t.[strProfitLossOnSaleAccNo]
    FROM [dbo].[tblAssetTypes] t
    WHERE (@strCode IS NULL OR t.[strCode] = @strCode)
      AND (@strDescription IS NULL OR t.[strDescription] = @strDescription)
      AND (@intDepAccNo IS NULL OR t.[intDepAccNo] = @intDepAccNo)
      AND (@intExpAccNo IS NULL OR t.[intExpAccNo] = @intExpAccNo)
      AND (@intAssetAccNo IS NULL OR t.[intAssetAccNo] = @intAssetAccNo)
      AND (@intRepairAccNo IS NULL OR t.[intRepairAccNo] = @intRepairAccNo)
      AND (@strDepreciationCode1 IS NULL OR t.[strDepreciationCode1] = @strDepreciationCode1)
      AND (@blnUpdateGLCode1 IS NULL OR t.[blnUpdateGLCode1] = @blnUpdateGLCode1)
      AND (@strDepreciationCode2 IS NULL OR t.[strDepreciationCode2] = @strDepreciationCode2)
      AND (@blnUpdateGLCode2 IS NULL OR t.[blnUpdateGLCode2] = @blnUpdateGLCode2)
      AND (@strDepreciationCode3 IS NULL OR t.[strDepreciationCode3] = @strDepreciationCode3)
      AND (@blnUpdateGLCode3 IS NULL OR t.[blnUpdateGLCode3] = @blnUpdateGLCode3)
      AND (@strDepreciationCode4 IS NULL OR t.[strDepreciationCode4] = @strDepreciationCode4)
      AND (@blnUpdateGLCode4 IS NULL OR t.[blnUpdateGLCode4] = @blnUpdateGLCode4)
      AND (@strDepreciationCode5 IS NULL OR t.[strDepreciationCode5] = @strDepreciationCode5)
      AND (@blnUpdateGLCode5 IS NULL OR t.[blnUpdateGLCode5] = @blnUpdateGLCode5)
      AND (@bitInactive IS NULL OR t.[bitInactive] = @bitInactive)
      AND (@blnNBVDisplay1 IS NULL OR t.[blnNBVDisplay1] = @blnNBVDisplay1)
      AND (@blnNBVDisplay2 IS NULL OR t.[blnNBVDisplay2] = @blnNBVDisplay2)
      AND (@blnNBVDisplay3 IS NULL OR t.[blnNBVDisplay3] = @blnNBVDisplay3)
      AND (@blnNBVDisplay4 IS NULL OR t.[blnNBVDisplay4] = @blnNBVDisplay4)
      AND (@blnNBVDisplay5 IS NULL OR t.[blnNBVDisplay5] = @blnNBVDisplay5)
      AND (@strProfitLossOnSaleAccNo IS NULL OR t.[strProfitLossOnSaleAccNo] = @strProfitLossOnSaleAccNo)
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prAssetTypes_Select]
    @strCode nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[strDescription], t.[intDepAccNo], t.[intExpAccNo], t.[intAssetAccNo], t.[intRepairAccNo], t.[strDepreciationCode1], t.[blnUpdateGLCode1], t.[strDepreciationCode2], t.[blnUpdateGLCode2], t.[strDepreciationCode3], t.[blnUpdateGLCode3], t.[strDepreciationCode4], t.[blnUpdateGLCode4], t.[strDepreciationCode5], t.[blnUpdateGLCode5], t.[bitInactive], t.[blnNBVDisplay1], t.[blnNBVDisplay2], t.[blnNBVDisplay3], t.[blnNBVDisplay4], t.[blnNBVDisplay5], t.[strProfitLossOnSaleAccNo]
    FROM [dbo].[tblAssetTypes] t
    WHERE t.[strCode] = @strCode
    ORDER BY t.[strCode];
END
GO

CREATE PROCEDURE [dbo].[prAssets_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strAssetCode], t.[strAssetDesc], t.[strAssetTypeCode], t.[uidCenterID], t.[strProjNumber], t.[decQuantity], t.[dteDepreciateFrom], t.[strSerialNumber], t.[strTagNumber], t.[dteDisposalDate], t.[strDisposalCode], t.[decDisposalAmount], t.[strVendNumber], t.[dtePurchaseDate], t.[strFinanceMethod], t.[decIntRate], t.[intPeriod], t.[strAccNumber], t.[strCapexOrder], t.[decPurchasePrice], t.[decResidualValue], t.[decInsuredValue], t.[decSalvageValue], t.[decReplacementValue], t.[decDepreciableValue], t.[decRevaluationValue], t.[dteLastDeprecationDate], t.[decRemainingValue], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[strField7], t.[strField8], t.[strField9], t.[strField10], t.[strField11], t.[strField12], t.[strNotes], t.[bitInactive], t.[bitIsSubAsset], t.[lngJourID], t.[bitIsRevaluationValueActive], t.[decProfitOrLossOnSale], t.[decOpeningAccumulatedDepreciation1], t.[decOpeningAccumulatedDepreciation2], t.[decOpeningAccumulatedDepreciation3], t.[decOpeningAccumulatedDepreciation4], t.[decOpeningAccumulatedDepreciation5], t.[strBarCode], t.[strVendorInvoiceNumber], t.[strDepreciationCode1], t.[strDepreciationCode2], t.[strDepreciationCode3], t.[strDepreciationCode4], t.[strDepreciationCode5], t.[intLineNo]
    FROM [dbo].[tblAssets] t
    ORDER BY t.[strAssetCode];
END
GO

CREATE PROCEDURE [dbo].[prAssets_Delete]
    @strAssetCode nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAssets] WHERE [strAssetCode] = @strAssetCode;
END
GO

CREATE PROCEDURE [dbo].[prAssets_Save]
    @strAssetCode nvarchar(100) = NULL,
    @strAssetDesc nvarchar(255) = NULL,
    @strAssetTypeCode nvarchar(100) = NULL,
    @uidCenterID uniqueidentifier = NULL,
    @strProjNumber nvarchar(100) = NULL,
    @decQuantity decimal(19,4) = NULL,
    @dteDepreciateFrom datetime = NULL,
    @strSerialNumber nvarchar(100) = NULL,
    @strTagNumber nvarchar(100) = NULL,
    @dteDisposalDate datetime = NULL,
    @strDisposalCode nvarchar(100) = NULL,
    @decDisposalAmount decimal(19,4) = NULL,
    @strVendNumber nvarchar(100) = NULL,
    @dtePurchaseDate datetime = NULL,
    @strFinanceMethod nvarchar(100) = NULL,
    @decIntRate decimal(19,4) = NULL,
    @intPeriod int = NULL,
    @strAccNumber nvarchar(100) = NULL,
    @strCapexOrder nvarchar(100) = NULL,
    @decPurchasePrice decimal(19,4) = NULL,
    @decResidualValue decimal(19,4) = NULL,
    @decInsuredValue decimal(19,4) = NULL,
    @decSalvageValue decimal(19,4) = NULL,
    @decReplacementValue decimal(19,4) = NULL,
    @decDepreciableValue decimal(19,4) = NULL,
    @decRevaluationValue decimal(19,4) = NULL,
    @dteLastDeprecationDate datetime = NULL,
    @decRemainingValue decimal(19,4) = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @strField7 nvarchar(100) = NULL,
    @strField8 nvarchar(100) = NULL,
    @strField9 nvarchar(100) = NULL,
    @strField10 nvarchar(100) = NULL,
    @strField11 nvarchar(100) = NULL,
    @strField12 nvarchar(100) = NULL,
    @strNotes nvarchar(max) = NULL,
    @bitInactive bit = NULL,
    @bitIsSubAsset bit = NULL,
    @lngJourID bigint = NULL,
    @bitIsRevaluationValueActive bit = NULL,
    @decProfitOrLossOnSale decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation1 decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation2 decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation3 decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation4 decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation5 decimal(19,4) = NULL,
    @strBarCode nvarchar(100) = NULL,
    @strVendorInvoiceNumber nvarchar(100) = NULL,
    @strDepreciationCode1 nvarchar(100) = NULL,
    @strDepreciationCode2 nvarchar(100) = NULL,
    @strDepreciationCode3 nvarchar(100) = NULL,
    @strDepreciationCode4 nvarchar(100) = NULL,
    @strDepreciationCode5 nvarchar(100) = NULL,
    @intLineNo int = NULL,
    @isFromPI bit = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblAssets] WHERE [strAssetCode] = @strAssetCode)
        UPDATE [dbo].[tblAssets] SET
            [strAssetDesc] = ISNULL(@strAssetDesc, [strAssetDesc]),
            [strAssetTypeCode] = ISNULL(@strAssetTypeCode, [strAssetTypeCode]),
            [uidCenterID] = ISNULL(@uidCenterID, [uidCenterID]),
            [strProjNumber] = ISNULL(@strProjNumber, [strProjNumber]),
            [decQuantity] = ISNULL(@decQuantity, [decQuantity]),
            [dteDepreciateFrom] = ISNULL(@dteDepreciateFrom, [dteDepreciateFrom]),
            [strSerialNumber] = ISNULL(@strSerialNumber, [strSerialNumber]),
            [strTagNumber] = ISNULL(@strTagNumber, [strTagNumber]),
            [dteDisposalDate] = ISNULL(@dteDisposalDate, [dteDisposalDate]),
            [strDisposalCode] = ISNULL(@strDisposalCode, [strDisposalCode]),
            [decDisposalAmount] = ISNULL(@decDisposalAmount, [decDisposalAmount]),
            [strVendNumber] = ISNULL(@strVendNumber, [strVendNumber]),
            [dtePurchaseDate] = ISNULL(@dtePurchaseDate, [dtePurchaseDate]),
            [strFinanceMethod] = ISNULL(@strFinanceMethod, [strFinanceMethod]),
            [decIntRate] = ISNULL(@decIntRate, [decIntRate]),
            [intPeriod] = ISNULL(@intPeriod, [intPeriod]),
            [strAccNumber] = ISNULL(@strAccNumber, [strAccNumber]),
            [strCapexOrder] = ISNULL(@strCapexOrder, [strCapexOrder]),
            [decPurchasePrice] = ISNULL(@decPurchasePrice, [decPurchasePrice]),
            [decResidualValue] = ISNULL(@decResidualValue, [decResidualValue]),
            [decInsuredValue] = ISNULL(@decInsuredValue, [decInsuredValue]),
            [decSalvageValue] = ISNULL(@decSalvageValue, [decSalvageValue]),
            [decReplacementValue] = ISNULL(@decReplacementValue, [decReplacementValue]),
            [decDepreciableValue] = ISNULL(@decDepreciableValue, [decDepreciableValue]),
            [decRevaluationValue] = ISNULL(@decRevaluationValue, [decRevaluationValue]),
            [dteLastDeprecationDate] = ISNULL(@dteLastDeprecationDate, [dteLastDeprecationDate]),
            [decRemainingValue] = ISNULL(@decRemainingValue, [decRemainingValue]),
            [strField1] = ISNULL(@strField1, [strField1]),
            [strField2] = ISNULL(@strField2, [strField2]),
            [strField3] = ISNULL(@strField3, [strField3]),
            [strField4] = ISNULL(@strField4, [strField4]),
            [strField5] = ISNULL(@strField5, [strField5]),
            [strField6] = ISNULL(@strField6, [strField6]),
            [strField7] = ISNULL(@strField7, [strField7]),
            [strField8] = ISNULL(@strField8, [strField8]),
            [strField9] = ISNULL(@strField9, [strField9]),
            [strField10] = ISNULL(@strField10, [strField10]),
            [strField11] = ISNULL(@strField11, [strField11]),
            [strField12] = ISNULL(@strField12, [strField12]),
            [strNotes] = ISNULL(@strNotes, [strNotes]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive]),
            [bitIsSubAsset] = ISNULL(@bitIsSubAsset, [bitIsSubAsset]),
            [lngJourID] = ISNULL(@lngJourID, [lngJourID]),
            [bitIsRevaluationValueActive] = ISNULL(@bitIsRevaluationValueActive, [bitIsRevaluationValueActive]),
            [decProfitOrLossOnSale] = ISNULL(@decProfitOrLossOnSale, [decProfitOrLossOnSale]),
            [decOpeningAccumulatedDepreciation1] = ISNULL(@decOpeningAccumulatedDepreciation1, [decOpeningAccumulatedDepreciation1]),
            [decOpeningAccumulatedDepreciation2] = ISNULL(@decOpeningAccumulatedDepreciation2, [decOpeningAccumulatedDepreciation2]),
            [decOpeningAccumulatedDepreciation3] = ISNULL(@decOpeningAccumulatedDepreciation3, [decOpeningAccumulatedDepreciation3]),
            [decOpeningAccumulatedDepreciation4] = ISNULL(@decOpeningAccumulatedDepreciation4, [decOpeningAccumulatedDepreciation4]),
            [decOpeningAccumulatedDepreciation5] = ISNULL(@decOpeningAccumulatedDepreciation5, [decOpeningAccumulatedDepreciation5]),
            [strBarCode] = ISNULL(@strBarCode, [strBarCode]),
            [strVendorInvoiceNumber] = ISNULL(@strVendorInvoiceNumber, [strVendorInvoiceNumber]),
            [strDepreciationCode1] = ISNULL(@strDepreciationCode1, [strDepreciationCode1]),
            [strDepreciationCode2] = ISNULL(@strDepreciationCode2, [strDepreciationCode2]),
            [strDepreciationCode3] = ISNULL(@strDepreciationCode3, [strDepreciationCode3]),
            [strDepreciationCode4] = ISNULL(@strDepreciationCode4, [strDepreciationCode4]),
            [strDepreciationCode5] = ISNULL(@strDepreciationCode5, [strDepreciationCode5]),
            [intLineNo] = ISNULL(@intLineNo, [intLineNo])
        WHERE [strAssetCode] = @strAssetCode;
    ELSE
        INSERT INTO [dbo].[tblAssets] ([strAssetCode], [strAssetDesc], [strAssetTypeCode], [uidCenterID], [strProjNumber], [decQuantity], [dteDepreciateFrom], [strSerialNumber], [strTagNumber], [dteDisposalDate], [strDisposalCode], [decDisposalAmount], [strVendNumber], [dtePurchaseDate], [strFinanceMethod], [decIntRate], [intPeriod], [strAccNumber], [strCapexOrder], [decPurchasePrice], [decResidualValue], [decInsuredValue], [decSalvageValue], [decReplacementValue], [decDepreciableValue], [decRevaluationValue], [dteLastDeprecationDate], [decRemainingValue], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], [strField11], [strField12], [strNotes], [bitInactive], [bitIsSubAsset], [lngJourID], [bitIsRevaluationValueActive], [decProfitOrLossOnSale], [decOpeningAccumulatedDepreciation1], [decOpeningAccumulatedDepreciation2], [decOpeningAccumulatedDepreciation3], [decOpeningAccumulatedDepreciation4], [decOpeningAccumulatedDepreciation5], [strBarCode], [strVendorInvoiceNumber], [strDepreciationCode1], [strDepreciationCode2], [strDepreciationCode3], [strDepreciationCode4], [strDepreciationCode5], [intLineNo])
        VALUES (@strAssetCode, @strAssetDesc, @strAssetTypeCode, @uidCenterID, @strProjNumber, ISNULL(@decQuantity, 0), @dteDepreciateFrom, @strSerialNumber, @strTagNumber, @dteDisposalDate, @strDisposalCode, ISNULL(@decDisposalAmount, 0), @strVendNumber, @dtePurchaseDate, @strFinanceMethod, ISNULL(@decIntRate, 0), @intPeriod, @strAccNumber, @strCapexOrder, ISNULL(@decPurchasePrice, 0), ISNULL(@decResidualValue, 0), ISNULL(@decInsuredValue, 0), ISNULL(@decSalvageValue, 0), ISNULL(@decReplacementValue, 0), ISNULL(@decDepreciableValue, 0), ISNULL(@decRevaluationValue, 0), @dteLastDeprecationDate, ISNULL(@decRemainingValue, 0), @strField1, @strField2, @strField3, @strField4, @strField5, @strField6, @strField7, @strField8, @strField9, @strField10, @strField11, @strField12, @strNotes, ISNULL(@bitInactive, 0), ISNULL(@bitIsSubAsset, 0), @lngJourID, ISNULL(@bitIsRevaluationValueActive, 0), ISNULL(@decProfitOrLossOnSale, 0), ISNULL(@decOpeningAccumulatedDepreciation1, 0), ISNULL(@decOpeningAccumulatedDepreciation2, 0), ISNULL(@decOpeningAccumulatedDepreciation3, 0), ISNULL(@decOpeningAccumulatedDepreciation4, 0), ISNULL(@decOpeningAccumulatedDepreciation5, 0), @strBarCode, @strVendorInvoiceNumber, @strDepreciationCode1, @strDepreciationCode2, @strDepreciationCode3, @strDepreciationCode4, @strDepreciationCode5, @intLineNo);
END
GO

CREATE PROCEDURE [dbo].[prAssets_Search]
    @strAssetCode nvarchar(100) = NULL,
    @strAssetDesc nvarchar(255) = NULL,
    @strAssetTypeCode nvarchar(100) = NULL,
    @uidCenterID uniqueidentifier = NULL,
    @strProjNumber nvarchar(100) = NULL,
    @decQuantity decimal(19,4) = NULL,
    @dteDepreciateFrom datetime = NULL,
    @strSerialNumber nvarchar(100) = NULL,
    @strTagNumber nvarchar(100) = NULL,
    @dteDisposalDate datetime = NULL,
    @strDisposalCode nvarchar(100) = NULL,
    @decDisposalAmount decimal(19,4) = NULL,
    @strVendNumber nvarchar(100) = NULL,
    @dtePurchaseDate datetime = NULL,
    @strFinanceMethod nvarchar(100) = NULL,
    @decIntRate decimal(19,4) = NULL,
    @intPeriod int = NULL,
    @strAccNumber nvarchar(100) = NULL,
    @strCapexOrder nvarchar(100) = NULL,
    @decPurchasePrice decimal(19,4) = NULL,
    @decResidualValue decimal(19,4) = NULL,
    @decInsuredValue decimal(19,4) = NULL,
    @decSalvageValue decimal(19,4) = NULL,
    @decReplacementValue decimal(19,4) = NULL,
    @decDepreciableValue decimal(19,4) = NULL,
    @dteLastDeprecationDate datetime = NULL,
    @decRemainingValue decimal(19,4) = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @strField7 nvarchar(100) = NULL,
    @strField8 nvarchar(100) = NULL,
    @strField9 nvarchar(100) = NULL,
    @strField10 nvarchar(100) = NULL,
    @strField11 nvarchar(100) = NULL,
    @strField12 nvarchar(100) = NULL,
    @strNotes nvarchar(max) = NULL,
    @bitInactive bit = NULL,
    @bitIsSubAsset bit = NULL,
    @lngJourID bigint = NULL,
    @decRevaluationValue decimal(19,4) = NULL,
    @bitIsRevaluationValueActive bit = NULL,
    @decProfitOrLossOnSale decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation1 decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation2 decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation3 decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation4 decimal(19,4) = NULL,
    @decOpeningAccumulatedDepreciation5 decimal(19,4) = NULL,
    @strBarCode nvarchar(100) = NULL,
    @strVendorInvoiceNumber nvarchar(100) = NULL,
    @strDepreciationCode1 nvarchar(100) = NULL,
    @strDepreciationCode2 nvarchar(100) = NULL,
    @strDepreciationCode3 nvarchar(100) = NULL,
    @strDepreciationCode4 nvarchar(100) = NULL,
    @strDepreciationCode5 nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strAssetCode], t.[strAssetDesc], t.[strAssetTypeCode], t.[uidCenterID], t.[strProjNumber], t.[decQuantity], t.[dteDepreciateFrom], t.[strSerialNumber], t.[strTagNumber], t.[dteDisposalDate], t.[strDisposalCode], t.[decDisposalAmount], t.[strVendNumber], t.[dtePurchaseDate], t.[strFinanceMethod], t.[decIntRate], t.[intPeriod], t.[strAccNumber], t.[strCapexOrder], t.[decPurchasePrice], t.[decResidualValue], t.[decInsuredValue], t.[decSalvageValue], t.[decReplacementValue], t.[decDepreciableValue], t.[decRevaluationValue], t.[dteLastDeprecationDate], t.[decRemainingValue], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[strField7], t.[strField8], t.[strField9], t.[strField10], t.[strField11], t.[strField12], t.[strNotes], t.[bitInactive], t.[bitIsSubAsset], t.[lngJourID], t.[bitIsRevaluationValueActive], t.[decProfitOrLossOnSale], t.[decOpeningAccumulatedDepreciation1], t.[decOpeningAccumulatedDepreciation2], t.[decOpeningAccumulatedDepreciation3], t.[decOpeningAccumulatedDepreciation4], t.[decOpeningAccumulatedDepreciation5], t.[strBarCode], t.[strVendorInvoiceNumber], t.[strDepreciationCode1], t.[strDepreciationCode2], t.[strDepreciationCode3], t.[strDepreciationCode4], t.[strDepreciationCode5], t.[intLineNo]
    FROM [dbo].[tblAssets] t
    WHERE (@strAssetCode IS NULL OR t.[strAssetCode] = @strAssetCode)
      AND (@strAssetDesc IS NULL OR t.[strAssetDesc] = @strAssetDesc)
      AND (@strAssetTypeCode IS NULL OR t.[strAssetTypeCode] = @strAssetTypeCode)
      AND (@uidCenterID IS NULL OR t.[uidCenterID] = @uidCenterID)
      AND (@strProjNumber IS NULL OR t.[strProjNumber] = @strProjNumber)
      AND (@decQuantity IS NULL OR t.[decQuantity] = @decQuantity)
      AND (@dteDepreciateFrom IS NULL OR t.[dteDepreciateFrom] = @dteDepreciateFrom)
      AND (@strSerialNumber IS NULL OR t.[strSerialNumber] = @strSerialNumber)
      AND (@strTagNumber IS NULL OR t.[strTagNumber] = @strTagNumber)
      AND (@dteDisposalDate IS NULL OR t.[dteDisposalDate] = @dteDisposalDate)
      AND (@strDisposalCode IS NULL OR t.[strDisposalCode] = @strDisposalCode)
      AND (@decDisposalAmount IS NULL OR t.[decDisposalAmount] = @decDisposalAmount)
      AND (@strVendNumber IS NULL OR t.[strVendNumber] = @strVendNumber)
      AND (@dtePurchaseDate IS NULL OR t.[dtePurchaseDate] = @dtePurchaseDate)
      AND (@strFinanceMethod IS NULL OR t.[strFinanceMethod] = @strFinanceMethod)
      AND (@decIntRate IS NULL OR t.[decIntRate] = @decIntRate)
      AND (@intPeriod IS NULL OR t.[intPeriod] = @intPeriod)
      AND (@strAccNumber IS NULL OR t.[strAccNumber] = @strAccNumber)
      AND (@strCapexOrder IS NULL OR t.[strCapexOrder] = @strCapexOrder)
      AND (@decPurchasePrice IS NULL OR t.[decPurchasePrice] = @decPurchasePrice)
      AND (@decResidualValue IS NULL OR t.[decResidualValue] = @decResidualValue)
      AND (@decInsuredValue IS NULL OR t.[decInsuredValue] = @decInsuredValue)
      AND (@decSalvageValue IS NULL OR t.[decSalvageValue] = @decSalvageValue)
      AND (@decReplacementValue IS NULL OR t.[decReplacementValue] = @decReplacementValue)
      AND (@decDepreciableValue IS NULL OR t.[decDepreciableValue] = @decDepreciableValue)
      AND (@dteLastDeprecationDate IS NULL OR t.[dteLastDeprecationDate] = @dteLastDeprecationDate)
      AND (@decRemainingValue IS NULL OR t.[decRemainingValue] = @decRemainingValue)
      AND (@strField1 IS NULL OR t.[strField1] = @strField1)
      AND (@strField2 IS NULL OR t.[strField2] = @strField2)
      AND (@strField3 IS NULL OR t.[strField3] = @strField3)
      AND (@strField4 IS NULL OR t.[strField4] = @strField4)
      AND (@strField5 IS NULL OR t.[strField5] = @strField5)
      AND (@strField6 IS NULL OR t.[strField6] = @strField6)
      AND (@strField7 IS NULL OR t.[strField7] = @strField7)
      AND (@strField8 IS NULL OR t.[strField8] = @strField8)
      AND (@strField9 IS NULL OR t.[strField9] = @strField9)
      AND (@strField10 IS NULL OR t.[strField10] = @strField10)
      AND (@strField11 IS NULL OR t.[strField11] = @strField11)
      AND (@strField12 IS NULL OR t.[strField12] = @strField12)
      AND (@bitInactive IS NULL OR t.[bitInactive] = @bitInactive)
      AND (@bitIsSubAsset IS NULL OR t.[bitIsSubAsset] = @bitIsSubAsset)
      AND (@lngJourID IS NULL OR t.[lngJourID] = @lngJourID)
      AND (@decRevaluationValue IS NULL OR t.[decRevaluationValue] = @decRevaluationValue)
      AND (@bitIsRevaluationValueActive IS NULL OR t.[bitIsRevaluationValueActive] = @bitIsRevaluationValueActive)
      AND (@decProfitOrLossOnSale IS NULL OR t.[decProfitOrLossOnSale] = @decProfitOrLossOnSale)
      AND (@decOpeningAccumulatedDepreciation1 IS NULL OR t.[decOpeningAccumulatedDepreciation1] = @decOpeningAccumulatedDepreciation1)
      AND (@decOpeningAccumulatedDepreciation2 IS NULL OR t.[decOpeningAccumulatedDepreciation2] = @decOpeningAccumulatedDepreciation2)
      AND (@decOpeningAccumulatedDepreciation3 IS NULL OR t.[decOpeningAccumulatedDepreciation3] = @decOpeningAccumulatedDepreciation3)
      AND (@decOpeningAccumulatedDepreciation4 IS NULL OR t.[decOpeningAccumulatedDepreciation4] = @decOpeningAccumulatedDepreciation4)
      AND (@decOpeningAccumulatedDepreciation5 IS NULL OR t.[decOpeningAccumulatedDepreciation5] = @decOpeningAccumulatedDepreciation5)
      AND (@strBarCode IS NULL OR t.[strBarCode] = @strBarCode)
      AND (@strVendorInvoiceNumber IS NULL OR t.[strVendorInvoiceNumber] = @strVendorInvoiceNumber)
      AND (@strDepreciationCode1 IS NULL OR t.[strDepreciationCode1] = @strDepreciationCode1)
      AND (@strDepreciationCode2 IS NULL OR t.[strDepreciationCode2] = @strDepreciationCode2)
      AND (@strDepreciationCode3 IS NULL OR t.[strDepreciationCode3] = @strDepreciationCode3)
      AND (@strDepreciationCode4 IS NULL OR t.[strDepreciationCode4] = @strDepreciationCode4)
      AND (@strDepreciationCode5 IS NULL OR t.[strDepreciationCode5] = @strDepreciationCode5)
    ORDER BY t.[strAssetCode];
END
GO

CREATE PROCEDURE [dbo].[prAssets_Select]
    @strAssetCode nvarchar(100) = NULL,
    @intLineNo int = NULL,
    @strVendorInvoiceNumber nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strAssetCode], t.[strAssetDesc], t.[strAssetTypeCode], t.[uidCenterID], t.[strProjNumber], t.[decQuantity], t.[dteDepreciateFrom], t.[strSerialNumber], t.[strTagNumber], t.[dteDisposalDate], t.[strDisposalCode], t.[decDisposalAmount], t.[strVendNumber], t.[dtePurchaseDate], t.[strFinanceMethod], t.[decIntRate], t.[intPeriod], t.[strAccNumber], t.[strCapexOrder], t.[decPurchasePrice], t.[decResidualValue], t.[decInsuredValue], t.[decSalvageValue], t.[decReplacementValue], t.[decDepreciableValue], t.[decRevaluationValue], t.[dteLastDeprecationDate], t.[decRemainingValue], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[strField7], t.[strField8], t.[strField9], t.[strField10], t.[strField11], t.[strField12], t.[strNotes], t.[bitInactive], t.[bitIsSubAsset], t.[lngJourID], t.[bitIsRevaluationValueActive], t.[decProfitOrLossOnSale], t.[decOpeningAccumulatedDepreciation1], t.[decOpeningAccumulatedDepreciation2], t.[decOpeningAccumulatedDepreciation3], t.[decOpeningAccumulatedDepreciation4], t.[decOpeningAccumulatedDepreciation5], t.[strBarCode], t.[strVendorInvoiceNumber], t.[strDepreciationCode1], t.[strDepreciationCode2], t.[strDepreciationCode3], t.[strDepreciationCode4], t.[strDepreciationCode5], t.[intLineNo]
    FROM [dbo].[tblAssets] t
    WHERE t.[strAssetCode] = @strAssetCode AND (@intLineNo IS NULL OR t.[intLineNo] = @intLineNo) AND (@strVendorInvoiceNumber IS NULL OR t.[strVendorInvoiceNumber] = @strVendorInvoiceNumber)
    ORDER BY t.[strAssetCode];
END
GO

CREATE PROCEDURE [dbo].[prAssetF_Delete]
    @strAssetCode nvarchar(100) = NULL,
    @strFileName nvarchar(255) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAssetF] WHERE [strAssetCode] = @strAssetCode AND [strFileName] = @strFileName;
END
GO

CREATE PROCEDURE [dbo].[prAssetF_Save]
    @strAssetCode nvarchar(100) = NULL,
    @strFileName nvarchar(255) = NULL,
    @dteModified datetime = NULL,
    @strType nvarchar(100) = NULL,
    @intSize bigint = NULL,
    @strUserName nvarchar(255) = NULL,
    @bitEnc bit = NULL,
    @imgFile varbinary(max) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblAssetF] WHERE [strAssetCode] = @strAssetCode AND [strFileName] = @strFileName)
        UPDATE [dbo].[tblAssetF] SET
            [dteModified] = ISNULL(@dteModified, [dteModified]),
            [strType] = ISNULL(@strType, [strType]),
            [intSize] = ISNULL(@intSize, [intSize]),
            [strUserName] = ISNULL(@strUserName, [strUserName]),
            [bitEnc] = ISNULL(@bitEnc, [bitEnc]),
            [imgFile] = ISNULL(@imgFile, [imgFile])
        WHERE [strAssetCode] = @strAssetCode AND [strFileName] = @strFileName;
    ELSE
        INSERT INTO [dbo].[tblAssetF] ([strAssetCode], [strFileName], [dteModified], [strType], [intSize], [strUserName], [bitEnc], [imgFile])
        VALUES (@strAssetCode, @strFileName, @dteModified, @strType, @intSize, @strUserName, ISNULL(@bitEnc, 0), @imgFile);
END
GO

CREATE PROCEDURE [dbo].[prAssetF_Search]
    @strAssetCode nvarchar(100) = NULL,
    @strFileName nvarchar(255) = NULL,
    @dteModified datetime = NULL,
    @strType nvarchar(100) = NULL,
    @intSize bigint = NULL,
    @strUserName nvarchar(255) = NULL,
    @bitEnc bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strAssetCode], t.[strFileName], t.[dteModified], t.[strType], t.[intSize], t.[strUserName], t.[bitEnc], t.[imgFile]
    FROM [dbo].[tblAssetF] t
    WHERE (@strAssetCode IS NULL OR t.[strAssetCode] = @strAssetCode)
      AND (@strFileName IS NULL OR t.[strFileName] = @strFileName)
      AND (@dteModified IS NULL OR t.[dteModified] = @dteModified)
      AND (@strType IS NULL OR t.[strType] = @strType)
      AND (@intSize IS NULL OR t.[intSize] = @intSize)
      AND (@strUserName IS NULL OR t.[strUserName] = @strUserName)
      AND (@bitEnc IS NULL OR t.[bitEnc] = @bitEnc)
    ORDER BY t.[strAssetCode], t.[strFileName];
END
GO

CREATE PROCEDURE [dbo].[prAssetF_Select]
    @strAssetCode nvarchar(100) = NULL,
    @strFileName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strAssetCode], t.[strFileName], t.[dteModified], t.[strType], t.[intSize], t.[strUserName], t.[bitEnc], t.[imgFile]
    FROM [dbo].[tblAssetF] t
    WHERE t.[strAssetCode] = @strAssetCode AND t.[strFileName] = @strFileName
    ORDER BY t.[strAssetCode], t.[strFileName];
END
GO

CREATE PROCEDURE [dbo].[prAssetImg_Save]
    @Image_ID int = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @imgData varbinary(max) = NULL,
    @bitDefaultImage bit = NULL
AS
BEGIN
    IF @Image_ID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblAssetImg] WHERE [Image_ID] = @Image_ID)
    BEGIN
        UPDATE [dbo].[tblAssetImg] SET
            [strAssetCode] = ISNULL(@strAssetCode, [strAssetCode]),
            [imgData] = ISNULL(@imgData, [imgData]),
            [bitDefaultImage] = ISNULL(@bitDefaultImage, [bitDefaultImage])
        WHERE [Image_ID] = @Image_ID;
        SELECT @Image_ID;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblAssetImg] ([strAssetCode], [imgData], [bitDefaultImage])
        VALUES (@strAssetCode, @imgData, ISNULL(@bitDefaultImage, 0));
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prAssetImg_Search]
    @Image_ID int = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @bitDefaultImage bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[Image_ID], t.[strAssetCode], t.[imgData], t.[bitDefaultImage]
    FROM [dbo].[tblAssetImg] t
    WHERE (@Image_ID IS NULL OR t.[Image_ID] = @Image_ID)
      AND (@strAssetCode IS NULL OR t.[strAssetCode] = @strAssetCode)
      AND (@bitDefaultImage IS NULL OR t.[bitDefaultImage] = @bitDefaultImage)
    ORDER BY t.[Image_ID];
END
GO

CREATE PROCEDURE [dbo].[prAssetLocationBuilding_Delete]
    @lngID bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAssetLocationBuilding] WHERE [lngID] = @lngID;
END
GO

CREATE PROCEDURE [dbo].[prAssetLocationBuilding_Save]
    @lngID bigint = NULL,
    @strBuildingName nvarchar(255) = NULL,
    @strFloor nvarchar(100) = NULL,
    @strRoom nvarchar(100) = NULL
AS
BEGIN
    IF @lngID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblAssetLocationBuilding] WHERE [lngID] = @lngID)
    BEGIN
        UPDATE [dbo].[tblAssetLocationBuilding] SET
            [strBuildingName] = ISNULL(@strBuildingName, [strBuildingName]),
            [strFloor] = ISNULL(@strFloor, [strFloor]),
            [strRoom] = ISNULL(@strRoom, [strRoom])
        WHERE [lngID] = @lngID;
        SELECT @lngID;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblAssetLocationBuilding] ([strBuildingName], [strFloor], [strRoom])
        VALUES (@strBuildingName, @strFloor, @strRoom);
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prAssetLocationBuilding_Search]
    @lngID bigint = NULL,
    @strBuildingName nvarchar(255) = NULL,
    @strFloor nvarchar(100) = NULL,
    @strRoom nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strBuildingName], t.[strFloor], t.[strRoom]
    FROM [dbo].[tblAssetLocationBuilding] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strBuildingName IS NULL OR t.[strBuildingName] = @strBuildingName)
      AND (@strFloor IS NULL OR t.[strFloor] = @strFloor)
      AND (@strRoom IS NULL OR t.[strRoom] = @strRoom)
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prAssetLocationBuilding_Select]
    @lngID bigint = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strBuildingName], t.[strFloor], t.[strRoom]
    FROM [dbo].[tblAssetLocationBuilding] t
    WHERE t.[lngID] = @lngID
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prAssetLocationBuilding_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strBuildingName], t.[strFloor], t.[strRoom]
    FROM [dbo].[tblAssetLocationBuilding] t
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prAssetLocation_Save]
    @lngID bigint = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @dteTransferDate datetime = NULL,
    @strBuilding nvarchar(100) = NULL,
    @strFloor nvarchar(100) = NULL,
    @strRoom nvarchar(100) = NULL,
    @intDept int = NULL,
    @strCustodian nvarchar(100) = NULL,
    @strContactNo nvarchar(100) = NULL,
    @strEmail nvarchar(255) = NULL,
    @lngBuildingID bigint = NULL
AS
BEGIN
    IF @lngID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblAssetLocation] WHERE [lngID] = @lngID)
    BEGIN
        UPDATE [dbo].[tblAssetLocation] SET
            [strAssetCode] = ISNULL(@strAssetCode, [strAssetCode]),
            [dteTransferDate] = ISNULL(@dteTransferDate, [dteTransferDate]),
            [strBuilding] = ISNULL(@strBuilding, [strBuilding]),
            [strFloor] = ISNULL(@strFloor, [strFloor]),
            [strRoom] = ISNULL(@strRoom, [strRoom]),
            [intDept] = ISNULL(@intDept, [intDept]),
            [strCustodian] = ISNULL(@strCustodian, [strCustodian]),
            [strContactNo] = ISNULL(@strContactNo, [strContactNo]),
            [strEmail] = ISNULL(@strEmail, [strEmail]),
            [lngBuildingID] = ISNULL(@lngBuildingID, [lngBuildingID])
        WHERE [lngID] = @lngID;
        SELECT @lngID;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblAssetLocation] ([strAssetCode], [dteTransferDate], [strBuilding], [strFloor], [strRoom], [intDept], [strCustodian], [strContactNo], [strEmail], [lngBuildingID])
        VALUES (@strAssetCode, @dteTransferDate, @strBuilding, @strFloor, @strRoom, @intDept, @strCustodian, @strContactNo, @strEmail, @lngBuildingID);
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prAssetLocation_Search]
    @lngID bigint = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @dteTransferDate datetime = NULL,
    @strBuilding nvarchar(100) = NULL,
    @strFloor nvarchar(100) = NULL,
    @strRoom nvarchar(100) = NULL,
    @intDept int = NULL,
    @strCustodian nvarchar(100) = NULL,
    @strContactNo nvarchar(100) = NULL,
    @strEmail nvarchar(255) = NULL,
    @lngBuildingID bigint = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strAssetCode], t.[dteTransferDate], t.[strBuilding], t.[strFloor], t.[strRoom], t.[intDept], t.[strCustodian], t.[strContactNo], t.[strEmail], t.[lngBuildingID]
    FROM [dbo].[tblAssetLocation] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strAssetCode IS NULL OR t.[strAssetCode] = @strAssetCode)
      AND (@dteTransferDate IS NULL OR t.[dteTransferDate] = @dteTransferDate)
      AND (@strBuilding IS NULL OR t.[strBuilding] = @strBuilding)
      AND (@strFloor IS NULL OR t.[strFloor] = @strFloor)
      AND (@strRoom IS NULL OR t.[strRoom] = @strRoom)
      AND (@intDept IS NULL OR t.[intDept] = @intDept)
      AND (@strCustodian IS NULL OR t.[strCustodian] = @strCustodian)
      AND (@strContactNo IS NULL OR t.[strContactNo] = @strContactNo)
      AND (@strEmail IS NULL OR t.[strEmail] = @strEmail)
      AND (@lngBuildingID IS NULL OR t.[lngBuildingID] = @lngBuildingID)
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prAssetLocation_Delete]
    @lngID bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAssetLocation] WHERE [lngID] = @lngID;
END
GO

CREATE PROCEDURE [dbo].[prAssetRepairs_Delete]
    @lngID bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAssetRepairs] WHERE [lngID] = @lngID;
END
GO

CREATE PROCEDURE [dbo].[prAssetRepairs_Save]
    @lngID bigint = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @dteRepairDate datetime = NULL,
    @strCostCode nvarchar(100) = NULL,
    @strVendNumber nvarchar(100) = NULL,
    @strInvPDocID nvarchar(100) = NULL,
    @decCost decimal(19,4) = NULL,
    @strAddInfo nvarchar(max) = NULL,
    @strPartNumber nvarchar(100) = NULL,
    @intLineNo int = NULL,
    @isFromPI bit = NULL,
    @intAssetCostType int = NULL
AS
BEGIN
    IF @lngID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblAssetRepairs] WHERE [lngID] = @lngID)
    BEGIN
        UPDATE [dbo].[tblAssetRepairs] SET
            [strAssetCode] = ISNULL(@strAssetCode, [strAssetCode]),
            [dteRepairDate] = ISNULL(@dteRepairDate, [dteRepairDate]),
            [strCostCode] = ISNULL(@strCostCode, [strCostCode]),
            [strVendNumber] = ISNULL(@strVendNumber, [strVendNumber]),
            [strInvPDocID] = ISNULL(@strInvPDocID, [strInvPDocID]),
            [decCost] = ISNULL(@decCost, [decCost]),
            [strAddInfo] = ISNULL(@strAddInfo, [strAddInfo]),
            [strPartNumber] = ISNULL(@strPartNumber, [strPartNumber]),
            [intLineNo] = ISNULL(@intLineNo, [intLineNo]),
            [intAssetCostType] = ISNULL(@intAssetCostType, [intAssetCostType])
        WHERE [lngID] = @lngID;
        SELECT @lngID;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblAssetRepairs] ([strAssetCode], [dteRepairDate], [strCostCode], [strVendNumber], [strInvPDocID], [decCost], [strAddInfo], [strPartNumber], [intLineNo], [intAssetCostType])
        VALUES (@strAssetCode, @dteRepairDate, @strCostCode, @strVendNumber, @strInvPDocID, ISNULL(@decCost, 0), @strAddInfo, @strPartNumber, @intLineNo, @intAssetCostType);
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prAssetRepairs_Search]
    @lngID bigint = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @dteRepairDate datetime = NULL,
    @strCostCode nvarchar(100) = NULL,
    @strVendNumber nvarchar(100) = NULL,
    @strInvPDocID nvarchar(100) = NULL,
    @decCost decimal(19,4) = NULL,
    @strAddInfo nvarchar(max) = NULL,
    @strPartNumber nvarchar(100) = NULL,
    @intLineNo int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strAssetCode], t.[dteRepairDate], t.[strCostCode], t.[strVendNumber], t.[strInvPDocID], t.[decCost], t.[strAddInfo], t.[strPartNumber], t.[intLineNo], t.[intAssetCostType]
    FROM [dbo].[tblAssetRepairs] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strAssetCode IS NULL OR t.[strAssetCode] = @strAssetCode)
      AND (@dteRepairDate IS NULL OR t.[dteRepairDate] = @dteRepairDate)
      AND (@strCostCode IS NULL OR t.[strCostCode] = @strCostCode)
      AND (@strVendNumber IS NULL OR t.[strVendNumber] = @strVendNumber)
      AND (@strInvPDocID IS NULL OR t.[strInvPDocID] = @strInvPDocID)
      AND (@decCost IS NULL OR t.[decCost] = @decCost)
      AND (@strPartNumber IS NULL OR t.[strPartNumber] = @strPartNumber)
      AND (@intLineNo IS NULL OR t.[intLineNo] = @intLineNo)
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prAssetUsage_Delete]
    @lngID bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAssetUsage] WHERE [lngID] = @lngID;
END
GO

CREATE PROCEDURE [dbo].[prAssetUsage_Save]
    @lngID bigint = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @intYear int = NULL,
    @intMonth int = NULL,
    @strUnit nvarchar(100) = NULL,
    @decFrom decimal(19,4) = NULL,
    @decTo decimal(19,4) = NULL,
    @decTotal decimal(19,4) = NULL
AS
BEGIN
    IF @lngID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblAssetUsage] WHERE [lngID] = @lngID)
    BEGIN
        UPDATE [dbo].[tblAssetUsage] SET
            [strAssetCode] = ISNULL(@strAssetCode, [strAssetCode]),
            [intYear] = ISNULL(@intYear, [intYear]),
            [intMonth] = ISNULL(@intMonth, [intMonth]),
            [strUnit] = ISNULL(@strUnit, [strUnit]),
            [decFrom] = ISNULL(@decFrom, [decFrom]),
            [decTo] = ISNULL(@decTo, [decTo]),
            [decTotal] = ISNULL(@decTotal, [decTotal])
        WHERE [lngID] = @lngID;
        SELECT @lngID;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblAssetUsage] ([strAssetCode], [intYear], [intMonth], [strUnit], [decFrom], [decTo], [decTotal])
        VALUES (@strAssetCode, @intYear, @intMonth, @strUnit, ISNULL(@decFrom, 0), ISNULL(@decTo, 0), ISNULL(@decTotal, 0));
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prAssetUsage_Search]
    @lngID bigint = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @intYear int = NULL,
    @intMonth int = NULL,
    @strUnit nvarchar(100) = NULL,
    @decFrom decimal(19,4) = NULL,
    @decTo decimal(19,4) = NULL,
    @decTotal decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strAssetCode], t.[intYear], t.[intMonth], t.[strUnit], t.[decFrom], t.[decTo], t.[decTotal]
    FROM [dbo].[tblAssetUsage] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strAssetCode IS NULL OR t.[strAssetCode] = @strAssetCode)
      AND (@intYear IS NULL OR t.[intYear] = @intYear)
      AND (@intMonth IS NULL OR t.[intMonth] = @intMonth)
      AND (@strUnit IS NULL OR t.[strUnit] = @strUnit)
      AND (@decFrom IS NULL OR t.[decFrom] = @decFrom)
      AND (@decTo IS NULL OR t.[decTo] = @decTo)
      AND (@decTotal IS NULL OR t.[decTotal] = @decTotal)
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prAssetsSub_Delete]
    @strAssetCode nvarchar(100) = NULL,
    @strSubAssetCode nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAssetsSub] WHERE [strAssetCode] = @strAssetCode AND [strSubAssetCode] = @strSubAssetCode;
END
GO

CREATE PROCEDURE [dbo].[prAssetsSub_Save]
    @strAssetCode nvarchar(100) = NULL,
    @strSubAssetCode nvarchar(100) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblAssetsSub] WHERE [strAssetCode] = @strAssetCode AND [strSubAssetCode] = @strSubAssetCode)
        UPDATE [dbo].[tblAssetsSub] SET
            [strAssetCode] = [strAssetCode], [strSubAssetCode] = [strSubAssetCode]
        WHERE [strAssetCode] = @strAssetCode AND [strSubAssetCode] = @strSubAssetCode;
    ELSE
        INSERT INTO [dbo].[tblAssetsSub] ([strAssetCode], [strSubAssetCode])
        VALUES (@strAssetCode, @strSubAssetCode);
END
GO

CREATE PROCEDURE [dbo].[prAssetsSub_Search]
    @strAssetCode nvarchar(100) = NULL,
    @strSubAssetCode nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strAssetCode], t.[strSubAssetCode]
    FROM [dbo].[tblAssetsSub] t
    WHERE (@strAssetCode IS NULL OR t.[strAssetCode] = @strAssetCode)
      AND (@strSubAssetCode IS NULL OR t.[strSubAssetCode] = @strSubAssetCode)
    ORDER BY t.[strAssetCode], t.[strSubAssetCode];
END
GO

CREATE PROCEDURE [dbo].[prDepreciationHistory_Delete]
    @lngID bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblDepreciationHistory] WHERE [lngID] = @lngID;
END
GO

CREATE PROCEDURE [dbo].[prDepreciationHistory_Save]
    @lngID bigint = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @dteDepreciationDate datetime = NULL,
    @decOtherValue1 decimal(19,4) = NULL,
    @decOtherValue2 decimal(19,4) = NULL,
    @decOtherValue3 decimal(19,4) = NULL,
    @decOtherValue4 decimal(19,4) = NULL,
    @decOtherValue5 decimal(19,4) = NULL
AS
BEGIN
    IF @lngID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblDepreciationHistory] WHERE [lngID] = @lngID)
    BEGIN
        UPDATE [dbo].[tblDepreciationHistory] SET
            [strAssetCode] = ISNULL(@strAssetCode, [strAssetCode]),
            [dteDepreciationDate] = ISNULL(@dteDepreciationDate, [dteDepreciationDate]),
            [decOtherValue1] = ISNULL(@decOtherValue1, [decOtherValue1]),
            [decOtherValue2] = ISNULL(@decOtherValue2, [decOtherValue2]),
            [decOtherValue3] = ISNULL(@decOtherValue3, [decOtherValue3]),
            [decOtherValue4] = ISNULL(@decOtherValue4, [decOtherValue4]),
            [decOtherValue5] = ISNULL(@decOtherValue5, [decOtherValue5])
        WHERE [lngID] = @lngID;
        SELECT @lngID;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblDepreciationHistory] ([strAssetCode], [dteDepreciationDate], [decOtherValue1], [decOtherValue2], [decOtherValue3], [decOtherValue4], [decOtherValue5])
        VALUES (@strAssetCode, @dteDepreciationDate, ISNULL(@decOtherValue1, 0), ISNULL(@decOtherValue2, 0), ISNULL(@decOtherValue3, 0), ISNULL(@decOtherValue4, 0), ISNULL(@decOtherValue5, 0));
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prDepreciationHistory_Search]
    @lngID bigint = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @dteDepreciationDate datetime = NULL,
    @decOtherValue1 decimal(19,4) = NULL,
    @decOtherValue2 decimal(19,4) = NULL,
    @decOtherValue3 decimal(19,4) = NULL,
    @decOtherValue4 decimal(19,4) = NULL,
    @decOtherValue5 decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strAssetCode], t.[dteDepreciationDate], t.[decOtherValue1], t.[decOtherValue2], t.[decOtherValue3], t.[decOtherValue4], t.[decOtherValue5]
    FROM [dbo].[tblDepreciationHistory] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strAssetCode IS NULL OR t.[strAssetCode] = @strAssetCode)
      AND (@dteDepreciationDate IS NULL OR t.[dteDepreciationDate] = @dteDepreciationDate)
      AND (@decOtherValue1 IS NULL OR t.[decOtherValue1] = @decOtherValue1)
      AND (@decOtherValue2 IS NULL OR t.[decOtherValue2] = @decOtherValue2)
      AND (@decOtherValue3 IS NULL OR t.[decOtherValue3] = @decOtherValue3)
      AND (@decOtherValue4 IS NULL OR t.[decOtherValue4] = @decOtherValue4)
      AND (@decOtherValue5 IS NULL OR t.[decOtherValue5] = @decOtherValue5)
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prDepreciationHistory_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strAssetCode], t.[dteDepreciationDate], t.[decOtherValue1], t.[decOtherValue2], t.[decOtherValue3], t.[decOtherValue4], t.[decOtherValue5]
    FROM [dbo].[tblDepreciationHistory] t
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prAccounts_Search]
    @intGLNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intAccType int = NULL,
    @intGroupCode int = NULL,
    @intAccClass int = NULL,
    @bitInactive bit = NULL,
    @decOpenBalance decimal(19,4) = NULL,
    @decBalance decimal(19,4) = NULL,
    @decLYOpenBalance decimal(19,4) = NULL,
    @decLYEndBalance decimal(19,4) = NULL,
    @bitBank bit = NULL,
    @bitRecon bit = NULL,
    @bitInventory bit = NULL,
    @bitBudget bit = NULL,
    @bitUsed bit = NULL,
    @bitUsedLY bit = NULL,
    @bitLinkREarnings bit = NULL,
    @bitLinkCEarnings bit = NULL,
    @bitLinkAP bit = NULL,
    @bitLinkPurDisc bit = NULL,
    @bitLinkAR bit = NULL,
    @bitLinkSalesDisc bit = NULL,
    @bitLinkAssCosts bit = NULL,
    @bitLinkAdjWriteOff bit = NULL,
    @bitIsLinkedAccount bit = NULL,
    @bitDefBank bit = NULL,
    @bitLinkDeposit bit = NULL,
    @bitLinkPrePay bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @bitLinkExc bit = NULL,
    @bitAllowCenters bit = NULL,
    @intCheqNumber bigint = NULL,
    @strCurrency nvarchar(10) = NULL,
    @decOpenBalanceF decimal(19,4) = NULL,
    @decBalanceF decimal(19,4) = NULL,
    @decLYOpenBalanceF decimal(19,4) = NULL,
    @decLYEndBalanceF decimal(19,4) = NULL,
    @bitLinkGRV bit = NULL,
    @bitLinkAddCost bit = NULL,
    @bitLinkDelAdvice bit = NULL,
    @bitLinkWIP bit = NULL,
    @bitLinkManStandardCost bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intGLNumber], t.[strDesc], t.[intAccType], t.[intGroupCode], t.[intAccClass], t.[bitInactive], t.[decOpenBalance], t.[decBalance], t.[decLYOpenBalance], t.[decLYEndBalance], t.[bitBank], t.[bitRecon], t.[bitInventory], t.[bitBudget], t.[bitUsed], t.[bitUsedLY], t.[bitLinkREarnings], t.[bitLinkCEarnings], t.[bitLinkAP], t.[bitLinkPurDisc], t.[bitLinkAR], t.[bitLinkSalesDisc], t.[bitLinkAssCosts], t.[bitLinkAdjWriteOff], t.[bitIsLinkedAccount], t.[bitDefBank], t.[bitLinkDeposit], t.[bitLinkPrePay], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[bitLinkExc], t.[bitAllowCenters], t.[intCheqNumber], t.[strCurrency], t.[decOpenBalanceF], t.[decBalanceF], t.[decLYOpenBalanceF], t.[decLYEndBalanceF], t.[bitLinkGRV], t.[bitLinkAddCost], t.[bitLinkDelAdvice], t.[bitLinkWIP], t.[bitLinkManStandardCost]
    FROM [dbo].[tblAccounts] t
    WHERE (@intGLNumber IS NULL OR t.[intGLNumber] = @intGLNumber)
      AND (@strDesc IS NULL OR t.[strDesc] = @strDesc)
      AND (@intAccType IS NULL OR t.[intAccType] = @intAccType)
      AND (@intGroupCode IS NULL OR t.[intGroupCode] = @intGroupCode)
      AND (@intAccClass IS NULL OR t.[intAccClass] = @intAccClass)
      AND (@bitInactive IS NULL OR t.[bitInactive] = @bitInactive)
      AND (@decOpenBalance IS NULL OR t.[decOpenBalance] = @decOpenBalance)
      AND (@decBalance IS NULL OR t.[decBalance] = @decBalance)
      AND (@decLYOpenBalance IS NULL OR t.[decLYOpenBalance] = @decLYOpenBalance)
      AND (@decLYEndBalance IS NULL OR t.[decLYEndBalance] = @decLYEndBalance)
      AND (@bitBank IS NULL OR t.[bitBank] = @bitBank)
      AND (@bitRecon IS NULL OR t.[bitRecon] = @bitRecon)
      AND (@bitInventory IS NULL OR t.[bitInventory] = @bitInventory)
      AND (@bitBudget IS NULL OR t.[bitBudget] = @bitBudget)
      AND (@bitUsed IS NULL OR t.[bitUsed] = @bitUsed)
      AND (@bitUsedLY IS NULL OR t.[bitUsedLY] = @bitUsedLY)
      AND (@bitLinkREarnings IS NULL OR t.[bitLinkREarnings] = @bitLinkREarnings)
      AND (@bitLinkCEarnings IS NULL OR t.[bitLinkCEarnings] = @bitLinkCEarnings)
      AND (@bitLinkAP IS NULL OR t.[bitLinkAP] = @bitLinkAP)
      AND (@bitLinkPurDisc IS NULL OR t.[bitLinkPurDisc] = @bitLinkPurDisc)
      AND (@bitLinkAR IS NULL OR t.[bitLinkAR] = @bitLinkAR)
      AND (@bitLinkSalesDisc IS NULL OR t.[bitLinkSalesDisc] = @bitLinkSalesDisc)
      AND (@bitLinkAssCosts IS NULL OR t.[bitLinkAssCosts] = @bitLinkAssCosts)
      AND (@bitLinkAdjWriteOff IS NULL OR t.[bitLinkAdjWriteOff] = @bitLinkAdjWriteOff)
      AND (@bitIsLinkedAccount IS NULL OR t.[bitIsLinkedAccount] = @bitIsLinkedAccount)
      AND (@bitDefBank IS NULL OR t.[bitDefBank] = @bitDefBank)
      AND (@bitLinkDeposit IS NULL OR t.[bitLinkDeposit] = @bitLinkDeposit)
      AND (@bitLinkPrePay IS NULL OR t.[bitLinkPrePay] = @bitLinkPrePay)
      AND (@strField1 IS NULL OR t.[strField1] = @strField1)
      AND (@strField2 IS NULL OR t.[strField2] = @strField2)
      AND (@strField3 IS NULL OR t.[strField3] = @strField3)
      AND (@strField4 IS NULL OR t.[strField4] = @strField4)
      AND (@strField5 IS NULL OR t.[strField5] = @strField5)
      AND (@strField6 IS NULL OR t.[strField6] = @strField6)
      AND (@bitLinkExc IS NULL OR t.[bitLinkExc] = @bitLinkExc)
      AND (@bitAllowCenters IS NULL OR t.[bitAllowCenters] = @bitAllowCenters)
      AND (@intCheqNumber IS NULL OR t.[intCheqNumber] = @intCheqNumber)
      AND (@strCurrency IS NULL OR t.[strCurrency] = @strCurrency)
      AND (@decOpenBalanceF IS NULL OR t.[decOpenBalanceF] = @decOpenBalanceF)
      AND (@decBalanceF IS NULL OR t.[decBalanceF] = @decBalanceF)
      AND (@decLYOpenBalanceF IS NULL OR t.[decLYOpenBalanceF] = @decLYOpenBalanceF)
      AND (@decLYEndBalanceF IS NULL OR t.[decLYEndBalanceF] = @decLYEndBalanceF)
      AND (@bitLinkGRV IS NULL OR t.[bitLinkGRV] = @bitLinkGRV)
      AND (@bitLinkAddCost IS NULL OR t.[bitLinkAddCost] = @bitLinkAddCost)
      AND (@bitLinkDelAdvice IS NULL OR t.[bitLinkDelAdvice] = @bitLinkDelAdvice)
      AND (@bitLinkWIP IS NULL OR t.[bitLinkWIP] = @bitLinkWIP)
      AND (@bitLinkManStandardCost IS NULL OR t.[bitLinkManStandardCost] = @bitLinkManStandardCost)
    ORDER BY t.[intGLNumber];
END
GO

CREATE PROCEDURE [dbo].[prAccounts_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intGLNumber], t.[strDesc], t.[intAccType], t.[intGroupCode], t.[intAccClass], t.[bitInactive], t.[decOpenBalance], t.[decBalance], t.[decLYOpenBalance], t.[decLYEndBalance], t.[bitBank], t.[bitRecon], t.[bitInventory], t.[bitBudget], t.[bitUsed], t.[bitUsedLY], t.[bitLinkREarnings], t.[bitLinkCEarnings], t.[bitLinkAP], t.[bitLinkPurDisc], t.[bitLinkAR], t.[bitLinkSalesDisc], t.[bitLinkAssCosts], t.[bitLinkAdjWriteOff], t.[bitIsLinkedAccount], t.[bitDefBank], t.[bitLinkDeposit], t.[bitLinkPrePay], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[bitLinkExc], t.[bitAllowCenters], t.[intCheqNumber], t.[strCurrency], t.[decOpenBalanceF], t.[decBalanceF], t.[decLYOpenBalanceF], t.[decLYEndBalanceF], t.[bitLinkGRV], t.[bitLinkAddCost], t.[bitLinkDelAdvice], t.[bitLinkWIP], t.[bitLinkManStandardCost]
    FROM [dbo].[tblAccounts] t
    ORDER BY t.[intGLNumber];
END
GO

CREATE PROCEDURE [dbo].[prAccounts_Save]
    @intGLNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intAccType int = NULL,
    @intGroupCode int = NULL,
    @intAccClass int = NULL,
    @bitInactive bit = NULL,
    @decOpenBalance decimal(19,4) = NULL,
    @decBalance decimal(19,4) = NULL,
    @decLYOpenBalance decimal(19,4) = NULL,
    @decLYEndBalance decimal(19,4) = NULL,
    @bitBank bit = NULL,
    @bitRecon bit = NULL,
    @bitInventory bit = NULL,
    @bitBudget bit = NULL,
    @bitUsed bit = NULL,
    @bitUsedLY bit = NULL,
    @bitLinkREarnings bit = NULL,
    @bitLinkCEarnings bit = NULL,
    @bitLinkAP bit = NULL,
    @bitLinkPurDisc bit = NULL,
    @bitLinkAR bit = NULL,
    @bitLinkSalesDisc bit = NULL,
    @bitLinkAssCosts bit = NULL,
    @bitLinkAdjWriteOff bit = NULL,
    @bitIsLinkedAccount bit = NULL,
    @bitDefBank bit = NULL,
    @bitLinkDeposit bit = NULL,
    @bitLinkPrePay bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @bitLinkExc bit = NULL,
    @bitAllowCenters bit = NULL,
    @intCheqNumber bigint = NULL,
    @strCurrency nvarchar(10) = NULL,
    @decOpenBalanceF decimal(19,4) = NULL,
    @decBalanceF decimal(19,4) = NULL,
    @decLYOpenBalanceF decimal(19,4) = NULL,
    @decLYEndBalanceF decimal(19,4) = NULL,
    @bitLinkGRV bit = NULL,
    @bitLinkAddCost bit = NULL,
    @bitLinkDelAdvice bit = NULL,
    @bitLinkWIP bit = NULL,
    @bitLinkManStandardCost bit = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblAccounts] WHERE [intGLNumber] = @intGLNumber)
        UPDATE [dbo].[tblAccounts] SET
            [strDesc] = ISNULL(@strDesc, [strDesc]),
            [intAccType] = ISNULL(@intAccType, [intAccType]),
            [intGroupCode] = ISNULL(@intGroupCode, [intGroupCode]),
            [intAccClass] = ISNULL(@intAccClass, [intAccClass]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive]),
            [decOpenBalance] = ISNULL(@decOpenBalance, [decOpenBalance]),
            [decBalance] = ISNULL(@decBalance, [decBalance]),
            [decLYOpenBalance] = ISNULL(@decLYOpenBalance, [decLYOpenBalance]),
            [decLYEndBalance] = ISNULL(@decLYEndBalance, [decLYEndBalance]),
            [bitBank] = ISNULL(@bitBank, [bitBank]),
            [bitRecon] = ISNULL(@bitRecon, [bitRecon]),
            [bitInventory] = ISNULL(@bitInventory, [bitInventory]),
            [bitBudget] = ISNULL(@bitBudget, [bitBudget]),
            [bitUsed] = ISNULL(@bitUsed, [bitUsed]),
            [bitUsedLY] = ISNULL(@bitUsedLY, [bitUsedLY]),
            [bitLinkREarnings] = ISNULL(@bitLinkREarnings, [bitLinkREarnings]),
            [bitLinkCEarnings] = ISNULL(@bitLinkCEarnings, [bitLinkCEarnings]),
            [bitLinkAP] = ISNULL(@bitLinkAP, [bitLinkAP]),
            [bitLinkPurDisc] = ISNULL(@bitLinkPurDisc, [bitLinkPurDisc]),
            [bitLinkAR] = ISNULL(@bitLinkAR, [bitLinkAR]),
            [bitLinkSalesDisc] = ISNULL(@bitLinkSalesDisc, [bitLinkSalesDisc]),
            [bitLinkAssCosts] = ISNULL(@bitLinkAssCosts, [bitLinkAssCosts]),
            [bitLinkAdjWriteOff] = ISNULL(@bitLinkAdjWriteOff, [bitLinkAdjWriteOff]),
            [bitIsLinkedAccount] = ISNULL(@bitIsLinkedAccount, [bitIsLinkedAccount]),
            [bitDefBank] = ISNULL(@bitDefBank, [bitDefBank]),
            [bitLinkDeposit] = ISNULL(@bitLinkDeposit, [bitLinkDeposit]),
            [bitLinkPrePay] = ISNULL(@bitLinkPrePay, [bitLinkPrePay]),
            [strField1] = ISNULL(@strField1, [strField1]),
            [strField2] = ISNULL(@strField2, [strField2]),
            [strField3] = ISNULL(@strField3, [strField3]),
            [strField4] = ISNULL(@strField4, [strField4]),
            [strField5] = ISNULL(@strField5, [strField5]),
            [strField6] = ISNULL(@strField6, [strField6]),
            [bitLinkExc] = ISNULL(@bitLinkExc, [bitLinkExc]),
            [bitAllowCenters] = ISNULL(@bitAllowCenters, [bitAllowCenters]),
            [intCheqNumber] = ISNULL(@intCheqNumber, [intCheqNumber]),
            [strCurrency] = ISNULL(@strCurrency, [strCurrency]),
            [decOpenBalanceF] = ISNULL(@decOpenBalanceF, [decOpenBalanceF]),
            [decBalanceF] = ISNULL(@decBalanceF, [decBalanceF]),
            [decLYOpenBalanceF] = ISNULL(@decLYOpenBalanceF, [decLYOpenBalanceF]),
            [decLYEndBalanceF] = ISNULL(@decLYEndBalanceF, [decLYEndBalanceF]),
            [bitLinkGRV] = ISNULL(@bitLinkGRV, [bitLinkGRV]),
            [bitLinkAddCost] = ISNULL(@bitLinkAddCost, [bitLinkAddCost]),
            [bitLinkDelAdvice] = ISNULL(@bitLinkDelAdvice, [bitLinkDelAdvice]),
            [bitLinkWIP] = ISNULL(@bitLinkWIP, [bitLinkWIP]),
            [bitLinkManStandardCost] = ISNULL(@bitLinkManStandardCost, [bitLinkManStandardCost])
        WHERE [intGLNumber] = @intGLNumber;
    ELSE
        INSERT INTO [dbo].[tblAccounts] ([intGLNumber], [strDesc], [intAccType], [intGroupCode], [intAccClass], [bitInactive], [decOpenBalance], [decBalance], [decLYOpenBalance], [decLYEndBalance], [bitBank], [bitRecon], [bitInventory], [bitBudget], [bitUsed], [bitUsedLY], [bitLinkREarnings], [bitLinkCEarnings], [bitLinkAP], [bitLinkPurDisc], [bitLinkAR], [bitLinkSalesDisc], [bitLinkAssCosts], [bitLinkAdjWriteOff], [bitIsLinkedAccount], [bitDefBank], [bitLinkDeposit], [bitLinkPrePay], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [bitLinkExc], [bitAllowCenters], [intCheqNumber], [strCurrency], [decOpenBalanceF], [decBalanceF], [decLYOpenBalanceF], [decLYEndBalanceF], [bitLinkGRV], [bitLinkAddCost], [bitLinkDelAdvice], [bitLinkWIP], [bitLinkManStandardCost])
        VALUES (@intGLNumber, @strDesc, @intAccType, @intGroupCode, @intAccClass, ISNULL(@bitInactive, 0), ISNULL(@decOpenBalance, 0), ISNULL(@decBalance, 0), ISNULL(@decLYOpenBalance, 0), ISNULL(@decLYEndBalance, 0), ISNULL(@bitBank, 0), ISNULL(@bitRecon, 0), ISNULL(@bitInventory, 0), ISNULL(@bitBudget, 0), ISNULL(@bitUsed, 0), ISNULL(@bitUsedLY, 0), ISNULL(@bitLinkREarnings, 0), ISNULL(@bitLinkCEarnings, 0), ISNULL(@bitLinkAP, 0), ISNULL(@bitLinkPurDisc, 0), ISNULL(@bitLinkAR, 0), ISNULL(@bitLinkSalesDisc, 0), ISNULL(@bitLinkAssCosts, 0), ISNULL(@bitLinkAdjWriteOff, 0), ISNULL(@bitIsLinkedAccount, 0), ISNULL(@bitDefBank, 0), ISNULL(@bitLinkDeposit, 0), ISNULL(@bitLinkPrePay, 0), @strField1, @strField2, @strField3, @strField4, @strField5, @strField6, ISNULL(@bitLinkExc, 0), ISNULL(@bitAllowCenters, 0), @intCheqNumber, @strCurrency, ISNULL(@decOpenBalanceF, 0), ISNULL(@decBalanceF, 0), ISNULL(@decLYOpenBalanceF, 0), ISNULL(@decLYEndBalanceF, 0), ISNULL(@bitLinkGRV, 0), ISNULL(@bitLinkAddCost, 0), ISNULL(@bitLinkDelAdvice, 0), ISNULL(@bitLinkWIP, 0), ISNULL(@bitLinkManStandardCost, 0));
END
GO

CREATE PROCEDURE [dbo].[prAccounts_Select]
    @intGLNumber nvarchar(50) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intGLNumber], t.[strDesc], t.[intAccType], t.[intGroupCode], t.[intAccClass], t.[bitInactive], t.[decOpenBalance], t.[decBalance], t.[decLYOpenBalance], t.[decLYEndBalance], t.[bitBank], t.[bitRecon], t.[bitInventory], t.[bitBudget], t.[bitUsed], t.[bitUsedLY], t.[bitLinkREarnings], t.[bitLinkCEarnings], t.[bitLinkAP], t.[bitLinkPurDisc], t.[bitLinkAR], t.[bitLinkSalesDisc], t.[bitLinkAssCosts], t.[bitLinkAdjWriteOff], t.[bitIsLinkedAccount], t.[bitDefBank], t.[bitLinkDeposit], t.[bitLinkPrePay], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[bitLinkExc], t.[bitAllowCenters], t.[intCheqNumber], t.[strCurrency], t.[decOpenBalanceF], t.[decBalanceF], t.[decLYOpenBalanceF], t.[decLYEndBalanceF], t.[bitLinkGRV], t.[bitLinkAddCost], t.[bitLinkDelAdvice], t.[bitLinkWIP], t.[bitLinkManStandardCost]
    FROM [dbo].[tblAccounts] t
    WHERE t.[intGLNumber] = @intGLNumber
    ORDER BY t.[intGLNumber];
END
GO

CREATE PROCEDURE [dbo].[prAccountsLegend_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intAccType], t.[intGLNumberFrom], t.[intGLNumberTo]
    FROM [dbo].[tblAccountsLegend] t
    ORDER BY t.[intAccType];
END
GO

CREATE PROCEDURE [dbo].[prAccountsLegend_Select]
    @intAccType int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intAccType], t.[intGLNumberFrom], t.[intGLNumberTo]
    FROM [dbo].[tblAccountsLegend] t
    WHERE t.[intAccType] = @intAccType
    ORDER BY t.[intAccType];
END
GO

CREATE PROCEDURE [dbo].[prAccountsLegend_Search]
    @intAccType int = NULL,
    @intGLNumberFrom int = NULL,
    @intGLNumberTo int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intAccType], t.[intGLNumberFrom], t.[intGLNumberTo]
    FROM [dbo].[tblAccountsLegend] t
    WHERE (@intAccType IS NULL OR t.[intAccType] = @intAccType)
      AND (@intGLNumberFrom IS NULL OR t.[intGLNumberFrom] = @intGLNumberFrom)
      AND (@intGLNumberTo IS NULL OR t.[intGLNumberTo] = @intGLNumberTo)
    ORDER BY t.[intAccType];
END
GO

CREATE PROCEDURE [dbo].[prAccountsLegend_Save]
    @intAccType int = NULL,
    @intGLNumberFrom int = NULL,
    @intGLNumberTo int = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblAccountsLegend] WHERE [intAccType] = @intAccType)
        UPDATE [dbo].[tblAccountsLegend] SET
            [intGLNumberFrom] = ISNULL(@intGLNumberFrom, [intGLNumberFrom]),
            [intGLNumberTo] = ISNULL(@intGLNumberTo, [intGLNumberTo])
        WHERE [intAccType] = @intAccType;
    ELSE
        INSERT INTO [dbo].[tblAccountsLegend] ([intAccType], [intGLNumberFrom], [intGLNumberTo])
        VALUES (@intAccType, @intGLNumberFrom, @intGLNumberTo);
END
GO

CREATE PROCEDURE [dbo].[prAccountsLegend_Delete]
    @intAccType int = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAccountsLegend] WHERE [intAccType] = @intAccType;
END
GO

CREATE PROCEDURE [dbo].[prAccountsSec_Save]
    @intGLNumber nvarchar(50) = NULL,
    @strUserName nvarchar(100) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblAccountsSec] WHERE [intGLNumber] = @intGLNumber AND [strUserName] = @strUserName)
        UPDATE [dbo].[tblAccountsSec] SET
            [intGLNumber] = [intGLNumber], [strUserName] = [strUserName]
        WHERE [intGLNumber] = @intGLNumber AND [strUserName] = @strUserName;
    ELSE
        INSERT INTO [dbo].[tblAccountsSec] ([intGLNumber], [strUserName])
        VALUES (@intGLNumber, @strUserName);
END
GO

CREATE PROCEDURE [dbo].[prAccountsSec_Delete]
    @intGLNumber nvarchar(50) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblAccountsSec] WHERE [intGLNumber] = @intGLNumber;
END
GO

CREATE PROCEDURE [dbo].[prAccountsDept_Save]
    @intGLNumber nvarchar(50) = NULL,
    @intDept int = NULL,
    @strAcctDept nvarchar(100) = NULL,
    @decOpenBalance decimal(19,4) = NULL,
    @decBalance decimal(19,4) = NULL,
    @decLYOpenBalance decimal(19,4) = NULL,
    @decLYEndBalance decimal(19,4) = NULL,
    @bitBudget bit = NULL,
    @bitUsed bit = NULL,
    @bitUsedLY bit = NULL,
    @decOpenBalanceF decimal(19,4) = NULL,
    @decBalanceF decimal(19,4) = NULL,
    @decLYOpenBalanceF decimal(19,4) = NULL,
    @decLYEndBalanceF decimal(19,4) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblAccountsDept] WHERE [intGLNumber] = @intGLNumber AND [intDept] = @intDept)
        UPDATE [dbo].[tblAccountsDept] SET
            [strAcctDept] = ISNULL(@strAcctDept, [strAcctDept]),
            [decOpenBalance] = ISNULL(@decOpenBalance, [decOpenBalance]),
            [decBalance] = ISNULL(@decBalance, [decBalance]),
            [decLYOpenBalance] = ISNULL(@decLYOpenBalance, [decLYOpenBalance]),
            [decLYEndBalance] = ISNULL(@decLYEndBalance, [decLYEndBalance]),
            [bitBudget] = ISNULL(@bitBudget, [bitBudget]),
            [bitUsed] = ISNULL(@bitUsed, [bitUsed]),
            [bitUsedLY] = ISNULL(@bitUsedLY, [bitUsedLY]),
            [decOpenBalanceF] = ISNULL(@decOpenBalanceF, [decOpenBalanceF]),
            [decBalanceF] = ISNULL(@decBalanceF, [decBalanceF]),
            [decLYOpenBalanceF] = ISNULL(@decLYOpenBalanceF, [decLYOpenBalanceF]),
            [decLYEndBalanceF] = ISNULL(@decLYEndBalanceF, [decLYEndBalanceF])
        WHERE [intGLNumber] = @intGLNumber AND [intDept] = @intDept;
    ELSE
        INSERT INTO [dbo].[tblAccountsDept] ([intGLNumber], [intDept], [strAcctDept], [decOpenBalance], [decBalance], [decLYOpenBalance], [decLYEndBalance], [bitBudget], [bitUsed], [bitUsedLY], [decOpenBalanceF], [decBalanceF], [decLYOpenBalanceF], [decLYEndBalanceF])
        VALUES (@intGLNumber, @intDept, @strAcctDept, ISNULL(@decOpenBalance, 0), ISNULL(@decBalance, 0), ISNULL(@decLYOpenBalance, 0), ISNULL(@decLYEndBalance, 0), ISNULL(@bitBudget, 0), ISNULL(@bitUsed, 0), ISNULL(@bitUsedLY, 0), ISNULL(@decOpenBalanceF, 0), ISNULL(@decBalanceF, 0), ISNULL(@decLYOpenBalanceF, 0), ISNULL(@decLYEndBalanceF, 0));
END
GO

CREATE PROCEDURE [dbo].[prCustPostDatedCheque_Search]
    @lngID bigint = NULL,
    @strCustName nvarchar(255) = NULL,
    @dteChequeDate datetime = NULL,
    @strChequeNumber nvarchar(100) = NULL,
    @decAmount decimal(19,4) = NULL,
    @dteDepositDate datetime = NULL,
    @bitIsDeposited bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strCustName], t.[dteChequeDate], t.[strChequeNumber], t.[decAmount], t.[dteDepositDate], t.[bitIsDeposited]
    FROM [dbo].[tblCustPostDatedCheque] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strCustName IS NULL OR t.[strCustName] = @strCustName)
      AND (@dteChequeDate IS NULL OR t.[dteChequeDate] = @dteChequeDate)
      AND (@strChequeNumber IS NULL OR t.[strChequeNumber] = @strChequeNumber)
      AND (@decAmount IS NULL OR t.[decAmount] = @decAmount)
      AND (@dteDepositDate IS NULL OR t.[dteDepositDate] = @dteDepositDate)
      AND (@bitIsDeposited IS NULL OR t.[bitIsDeposited] = @bitIsDeposited)
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prCustPostDatedCheque_Select]
    @lngID bigint = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strCustName], t.[dteChequeDate], t.[strChequeNumber], t.[decAmount], t.[dteDepositDate], t.[bitIsDeposited]
    FROM [dbo].[tblCustPostDatedCheque] t
    WHERE t.[lngID] = @lngID
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prCustPostDatedCheque_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strCustName], t.[dteChequeDate], t.[strChequeNumber], t.[decAmount], t.[dteDepositDate], t.[bitIsDeposited]
    FROM [dbo].[tblCustPostDatedCheque] t
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prCustPostDatedCheque_Delete]
    @lngID bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblCustPostDatedCheque] WHERE [lngID] = @lngID;
END
GO

CREATE PROCEDURE [dbo].[prCustPostDatedCheque_Save]
    @lngID bigint = NULL,
    @strCustName nvarchar(255) = NULL,
    @dteChequeDate datetime = NULL,
    @strChequeNumber nvarchar(100) = NULL,
    @decAmount decimal(19,4) = NULL,
    @dteDepositDate datetime = NULL,
    @bitIsDeposited bit = NULL
AS
BEGIN
    IF @lngID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblCustPostDatedCheque] WHERE [lngID] = @lngID)
    BEGIN
        UPDATE [dbo].[tblCustPostDatedCheque] SET
            [strCustName] = ISNULL(@strCustName, [strCustName]),
            [dteChequeDate] = ISNULL(@dteChequeDate, [dteChequeDate]),
            [strChequeNumber] = ISNULL(@strChequeNumber, [strChequeNumber]),
            [decAmount] = ISNULL(@decAmount, [decAmount]),
            [dteDepositDate] = ISNULL(@dteDepositDate, [dteDepositDate]),
            [bitIsDeposited] = ISNULL(@bitIsDeposited, [bitIsDeposited])
        WHERE [lngID] = @lngID;
        SELECT @lngID;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblCustPostDatedCheque] ([strCustName], [dteChequeDate], [strChequeNumber], [decAmount], [dteDepositDate], [bitIsDeposited])
        VALUES (@strCustName, @dteChequeDate, @strChequeNumber, ISNULL(@decAmount, 0), @dteDepositDate, ISNULL(@bitIsDeposited, 0));
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prVendPostDatedCheque_Delete]
    @lngID bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblVendPostDatedCheque] WHERE [lngID] = @lngID;
END
GO

CREATE PROCEDURE [dbo].[prVendPostDatedCheque_Save]
    @lngID bigint = NULL,
    @strVendName nvarchar(255) = NULL,
    @dteChequeDate datetime = NULL,
    @strChequeNumber nvarchar(100) = NULL,
    @decAmount decimal(19,4) = NULL,
    @dteDepositDate datetime = NULL,
    @bitIsDeposited bit = NULL
AS
BEGIN
    IF @lngID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblVendPostDatedCheque] WHERE [lngID] = @lngID)
    BEGIN
        UPDATE [dbo].[tblVendPostDatedCheque] SET
            [strVendName] = ISNULL(@strVendName, [strVendName]),
            [dteChequeDate] = ISNULL(@dteChequeDate, [dteChequeDate]),
            [strChequeNumber] = ISNULL(@strChequeNumber, [strChequeNumber]),
            [decAmount] = ISNULL(@decAmount, [decAmount]),
            [dteDepositDate] = ISNULL(@dteDepositDate, [dteDepositDate]),
            [bitIsDeposited] = ISNULL(@bitIsDeposited, [bitIsDeposited])
        WHERE [lngID] = @lngID;
        SELECT @lngID;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblVendPostDatedCheque] ([strVendName], [dteChequeDate], [strChequeNumber], [decAmount], [dteDepositDate], [bitIsDeposited])
        VALUES (@strVendName, @dteChequeDate, @strChequeNumber, ISNULL(@decAmount, 0), @dteDepositDate, ISNULL(@bitIsDeposited, 0));
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prVendPostDatedCheque_Search]
    @lngID bigint = NULL,
    @strVendName nvarchar(255) = NULL,
    @dteChequeDate datetime = NULL,
    @strChequeNumber nvarchar(100) = NULL,
    @decAmount decimal(19,4) = NULL,
    @dteDepositDate datetime = NULL,
    @bitIsDeposited bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strVendName], t.[dteChequeDate], t.[strChequeNumber], t.[decAmount], t.[dteDepositDate], t.[bitIsDeposited]
    FROM [dbo].[tblVendPostDatedCheque] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strVendName IS NULL OR t.[strVendName] = @strVendName)
      AND (@dteChequeDate IS NULL OR t.[dteChequeDate] = @dteChequeDate)
      AND (@strChequeNumber IS NULL OR t.[strChequeNumber] = @strChequeNumber)
      AND (@decAmount IS NULL OR t.[decAmount] = @decAmount)
      AND (@dteDepositDate IS NULL OR t.[dteDepositDate] = @dteDepositDate)
      AND (@bitIsDeposited IS NULL OR t.[bitIsDeposited] = @bitIsDeposited)
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prVendPostDatedCheque_Select]
    @lngID bigint = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strVendName], t.[dteChequeDate], t.[strChequeNumber], t.[decAmount], t.[dteDepositDate], t.[bitIsDeposited]
    FROM [dbo].[tblVendPostDatedCheque] t
    WHERE t.[lngID] = @lngID
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prVendPostDatedCheque_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strVendName], t.[dteChequeDate], t.[strChequeNumber], t.[decAmount], t.[dteDepositDate], t.[bitIsDeposited]
    FROM [dbo].[tblVendPostDatedCheque] t
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prDocuments_Delete]
    @lngDocumentID bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblDocuments] WHERE [lngDocumentID] = @lngDocumentID;
END
GO

CREATE PROCEDURE [dbo].[prDocuments_Save]
    @lngDocumentID bigint = NULL,
    @strDocumentNumber nvarchar(100) = NULL,
    @strFileName nvarchar(255) = NULL,
    @strDescription nvarchar(255) = NULL,
    @strExtension nvarchar(100) = NULL,
    @varFile varbinary(max) = NULL,
    @dteModified datetime = NULL,
    @strType nvarchar(100) = NULL,
    @intSize bigint = NULL,
    @strUserName nvarchar(255) = NULL,
    @bitEnc bit = NULL,
    @intAttachOn int = NULL,
    @bitItemLine bit = NULL,
    @intLineNo int = NULL,
    @bitPosted bit = NULL
AS
BEGIN
    IF @lngDocumentID IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblDocuments] WHERE [lngDocumentID] = @lngDocumentID)
    BEGIN
        UPDATE [dbo].[tblDocuments] SET
            [strDocumentNumber] = ISNULL(@strDocumentNumber, [strDocumentNumber]),
            [strFileName] = ISNULL(@strFileName, [strFileName]),
            [strDescription] = ISNULL(@strDescription, [strDescription]),
            [strExtension] = ISNULL(@strExtension, [strExtension]),
            [varFile] = ISNULL(@varFile, [varFile]),
            [dteModified] = ISNULL(@dteModified, [dteModified]),
            [strType] = ISNULL(@strType, [strType]),
            [intSize] = ISNULL(@intSize, [intSize]),
            [strUserName] = ISNULL(@strUserName, [strUserName]),
            [bitEnc] = ISNULL(@bitEnc, [bitEnc]),
            [intAttachOn] = ISNULL(@intAttachOn, [intAttachOn]),
            [bitItemLine] = ISNULL(@bitItemLine, [bitItemLine]),
            [intLineNo] = ISNULL(@intLineNo, [intLineNo]),
            [bitPosted] = ISNULL(@bitPosted, [bitPosted])
        WHERE [lngDocumentID] = @lngDocumentID;
        SELECT @lngDocumentID;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblDocuments] ([strDocumentNumber], [strFileName], [strDescription], [strExtension], [varFile], [dteModified], [strType], [intSize], [strUserName], [bitEnc], [intAttachOn], [bitItemLine], [intLineNo], [bitPosted])
        VALUES (@strDocumentNumber, @strFileName, @strDescription, @strExtension, @varFile, @dteModified, @strType, @intSize, @strUserName, ISNULL(@bitEnc, 0), @intAttachOn, ISNULL(@bitItemLine, 0), @intLineNo, ISNULL(@bitPosted, 0));
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prDocuments_Search]
    @lngDocumentID bigint = NULL,
    @strDocumentNumber nvarchar(100) = NULL,
    @strFileName nvarchar(255) = NULL,
    @strDescription nvarchar(255) = NULL,
    @strExtension nvarchar(100) = NULL,
    @varFile varbinary(max) = NULL,
    @dteModified datetime = NULL,
    @strType nvarchar(100) = NULL,
    @intSize bigint = NULL,
    @strUserName nvarchar(255) = NULL,
    @bitEnc bit = NULL,
    @intAttachOn int = NULL,
    @bitItemLine bit = NULL,
    @bitPosted bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngDocumentID], t.[strDocumentNumber], t.[strFileName], t.[strDescription], t.[strExtension], t.[varFile], t.[dteModified], t.[strType], t.[intSize], t.[strUserName], t.[bitEnc], t.[intAttachOn], t.[bitItemLine], t.[intLineNo], t.[bitPosted]
    FROM [dbo].[tblDocuments] t
    WHERE (@lngDocumentID IS NULL OR t.[lngDocumentID] = @lngDocumentID)
      AND (@strDocumentNumber IS NULL OR t.[strDocumentNumber] = @strDocumentNumber)
      AND (@strFileName IS NULL OR t.[strFileName] = @strFileName)
      AND (@strDescription IS NULL OR t.[strDescription] = @strDescription)
      AND (@strExtension IS NULL OR t.[strExtension] = @strExtension)
      AND (@dteModified IS NULL OR t.[dteModified] = @dteModified)
      AND (@strType IS NULL OR t.[strType] = @strType)
      AND (@intSize IS NULL OR t.[intSize] = @intSize)
      AND (@strUserName IS NULL OR t.[strUserName] = @strUserName)
      AND (@bitEnc IS NULL OR t.[bitEnc] = @bitEnc)
      AND (@intAttachOn IS NULL OR t.[intAttachOn] = @intAttachOn)
      AND (@bitItemLine IS NULL OR t.[bitItemLine] = @bitItemLine)
      AND (@bitPosted IS NULL OR t.[bitPosted] = @bitPosted)
    ORDER BY t.[lngDocumentID];
END
GO

CREATE PROCEDURE [dbo].[prGLSegmentSetup_Delete]
    @intSegmentSetupId int = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblGLSegmentSetup] WHERE [intSegmentSetupId] = @intSegmentSetupId;
END
GO

CREATE PROCEDURE [dbo].[prGLSegmentSetup_Save]
    @intSegmentSetupId int = NULL,
    @intSegmentId int = NULL,
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @bitIsPrimary bit = NULL,
    @intAccType int = NULL,
    @intAccClass int = NULL,
    @intGroupCode int = NULL
AS
BEGIN
    IF @intSegmentSetupId IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblGLSegmentSetup] WHERE [intSegmentSetupId] = @intSegmentSetupId)
    BEGIN
        UPDATE [dbo].[tblGLSegmentSetup] SET
            [intSegmentId] = ISNULL(@intSegmentId, [intSegmentId]),
            [strCode] = ISNULL(@strCode, [strCode]),
            [strDescription] = ISNULL(@strDescription, [strDescription]),
            [bitIsPrimary] = ISNULL(@bitIsPrimary, [bitIsPrimary]),
            [intAccType] = ISNULL(@intAccType, [intAccType]),
            [intAccClass] = ISNULL(@intAccClass, [intAccClass]),
            [intGroupCode] = ISNULL(@intGroupCode, [intGroupCode])
        WHERE [intSegmentSetupId] = @intSegmentSetupId;
        SELECT @intSegmentSetupId;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblGLSegmentSetup] ([intSegmentId], [strCode], [strDescription], [bitIsPrimary], [intAccType], [intAccClass], [intGroupCode])
        VALUES (@intSegmentId, @strCode, @strDescription, ISNULL(@bitIsPrimary, 0), @intAccType, @intAccClass, @intGroupCode);
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prGLSegmentSetup_Search]
    @intSegmentSetupId int = NULL,
    @intSegmentId int = NULL,
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @bitIsPrimary bit = NULL,
    @intAccType int = NULL,
    @intAccClass int = NULL,
    @intGroupCode int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intSegmentSetupId], t.[intSegmentId], t.[strCode], t.[strDescription], t.[bitIsPrimary], t.[intAccType], t.[intAccClass], t.[intGroupCode]
    FROM [dbo].[tblGLSegmentSetup] t
    WHERE (@intSegmentSetupId IS NULL OR t.[intSegmentSetupId] = @intSegmentSetupId)
      AND (@intSegmentId IS NULL OR t.[intSegmentId] = @intSegmentId)
      AND (@strCode IS NULL OR t.[strCode] = @strCode)
      AND (@strDescription IS NULL OR t.[strDescription] = @strDescription)
      AND (@bitIsPrimary IS NULL OR t.[bitIsPrimary] = @bitIsPrimary)
      AND (@intAccType IS NULL OR t.[intAccType] = @intAccType)
      AND (@intAccClass IS NULL OR t.[intAccClass] = @intAccClass)
      AND (@intGroupCode IS NULL OR t.[intGroupCode] = @intGroupCode)
    ORDER BY t.[intSegmentSetupId];
END
GO

CREATE PROCEDURE [dbo].[prGLSegmentSetup_Select]
    @intSegmentSetupId int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intSegmentSetupId], t.[intSegmentId], t.[strCode], t.[strDescription], t.[bitIsPrimary], t.[intAccType], t.[intAccClass], t.[intGroupCode]
    FROM [dbo].[tblGLSegmentSetup] t
    WHERE t.[intSegmentSetupId] = @intSegmentSetupId
    ORDER BY t.[intSegmentSetupId];
END
GO

CREATE PROCEDURE [dbo].[prGLSegmentSetup_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intSegmentSetupId], t.[intSegmentId], t.[strCode], t.[strDescription], t.[bitIsPrimary], t.[intAccType], t.[intAccClass], t.[intGroupCode]
    FROM [dbo].[tblGLSegmentSetup] t
    ORDER BY t.[intSegmentSetupId];
END
GO

CREATE PROCEDURE [dbo].[prGLSegmentFormatSetup_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strGLAccountSegment], t.[strSeg1Name], t.[intSeg1Format], t.[intSeg1Length], t.[strSeg2Name], t.[intSeg2Format], t.[intSeg2Length], t.[strSeg3Name], t.[intSeg3Format], t.[intSeg3Length], t.[strSeg4Name], t.[intSeg4Format], t.[intSeg4Length], t.[strSeg5Name], t.[intSeg5Format], t.[intSeg5Length], t.[strSeg6Name], t.[intSeg6Format], t.[intSeg6Length], t.[strSeg7Name], t.[intSeg7Format], t.[intSeg7Length], t.[strSeg8Name], t.[intSeg8Format], t.[intSeg8Length], t.[strSeg9Name], t.[intSeg9Format], t.[intSeg9Length], t.[strSeg10Name], t.[intSeg10Format], t.[intSeg10Length], t.[bitIsUsed]
    FROM [dbo].[tblGLSegmentFormatSetup] t
    ORDER BY t.[strGLAccountSegment];
END
GO

CREATE PROCEDURE [dbo].[prGLSegmentFormatSetup_Save]
    @strGLAccountSegment nvarchar(100) = NULL,
    @strSeg1Name nvarchar(255) = NULL,
    @intSeg1Format int = NULL,
    @intSeg1Length int = NULL,
    @strSeg2Name nvarchar(255) = NULL,
    @intSeg2Format int = NULL,
    @intSeg2Length int = NULL,
    @strSeg3Name nvarchar(255) = NULL,
    @intSeg3Format int = NULL,
    @intSeg3Length int = NULL,
    @strSeg4Name nvarchar(255) = NULL,
    @intSeg4Format int = NULL,
    @intSeg4Length int = NULL,
    @strSeg5Name nvarchar(255) = NULL,
    @intSeg5Format int = NULL,
    @intSeg5Length int = NULL,
    @strSeg6Name nvarchar(255) = NULL,
    @intSeg6Format int = NULL,
    @intSeg6Length int = NULL,
    @strSeg7Name nvarchar(255) = NULL,
    @intSeg7Format int = NULL,
    @intSeg7Length int = NULL,
    @strSeg8Name nvarchar(255) = NULL,
    @intSeg8Format int = NULL,
    @intSeg8Length int = NULL,
    @strSeg9Name nvarchar(255) = NULL,
    @intSeg9Format int = NULL,
    @intSeg9Length int = NULL,
    @strSeg10Name nvarchar(255) = NULL,
    @intSeg10Format int = NULL,
    @intSeg10Length int = NULL,
    @bitIsUsed bit = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblGLSegmentFormatSetup] WHERE [strGLAccountSegment] = @strGLAccountSegment)
        UPDATE [dbo].[tblGLSegmentFormatSetup] SET
            [strSeg1Name] = ISNULL(@strSeg1Name, [strSeg1Name]),
            [intSeg1Format] = ISNULL(@intSeg1Format, [intSeg1Format]),
            [intSeg1Length] = ISNULL(@intSeg1Length, [intSeg1Length]),
            [strSeg2Name] = ISNULL(@strSeg2Name, [strSeg2Name]),
            [intSeg2Format] = ISNULL(@intSeg2Format, [intSeg2Format]),
            [intSeg2Length] = ISNULL(@intSeg2Length, [intSeg2Length]),
            [strSeg3Name] = ISNULL(@strSeg3Name, [strSeg3Name]),
            [intSeg3Format] = ISNULL(@intSeg3Format, [intSeg3Format]),
            [intSeg3Length] = ISNULL(@intSeg3Length, [intSeg3Length]),
            [strSeg4Name] = ISNULL(@strSeg4Name, [strSeg4Name]),
            [intSeg4Format] = ISNULL(@intSeg4Format, [intSeg4Format]),
            [intSeg4Length] = ISNULL(@intSeg4Length, [intSeg4Length]),
            [strSeg5Name] = ISNULL(@strSeg5Name, [strSeg5Name]),
            [intSeg5Format] = ISNULL(@intSeg5Format, [intSeg5Format]),
            [intSeg5Length] = ISNULL(@intSeg5Length, [intSeg5Length]),
            [strSeg6Name] = ISNULL(@strSeg6Name, [strSeg6Name]),
            [intSeg6Format] = ISNULL(@intSeg6Format, [intSeg6Format]),
            [intSeg6Length] = ISNULL(@intSeg6Length, [intSeg6Length]),
            [strSeg7Name] = ISNULL(@strSeg7Name, [strSeg7Name]),
            [intSeg7Format] = ISNULL(@intSeg7Format, [intSeg7Format]),
            [intSeg7Length] = ISNULL(@intSeg7Length, [intSeg7Length]),
            [strSeg8Name] = ISNULL(@strSeg8Name, [strSeg8Name]),
            [intSeg8Format] = ISNULL(@intSeg8Format, [intSeg8Format]),
            [intSeg8Length] = ISNULL(@intSeg8Length, [intSeg8Length]),
            [strSeg9Name] = ISNULL(@strSeg9Name, [strSeg9Name]),
            [intSeg9Format] = ISNULL(@intSeg9Format, [intSeg9Format]),
            [intSeg9Length] = ISNULL(@intSeg9Length, [intSeg9Length]),
            [strSeg10Name] = ISNULL(@strSeg10Name, [strSeg10Name]),
            [intSeg10Format] = ISNULL(@intSeg10Format, [intSeg10Format]),
            [intSeg10Length] = ISNULL(@intSeg10Length, [intSeg10Length]),
            [bitIsUsed] = ISNULL(@bitIsUsed, [bitIsUsed])
        WHERE [strGLAccountSegment] = @strGLAccountSegment;
    ELSE
        INSERT INTO [dbo].[tblGLSegmentFormatSetup] ([strGLAccountSegment], [strSeg1Name], [intSeg1Format], [intSeg1Length], [strSeg2Name], [intSeg2Format], [intSeg2Length], [strSeg3Name], [intSeg3Format], [intSeg3Length], [strSeg4Name], [intSeg4Format], [intSeg4Length], [strSeg5Name], [intSeg5Format], [intSeg5Length], [strSeg6Name], [intSeg6Format], [intSeg6Length], [strSeg7Name], [intSeg7Format], [intSeg7Length], [strSeg8Name], [intSeg8Format], [intSeg8Length], [strSeg9Name], [intSeg9Format], [intSeg9Length], [strSeg10Name], [intSeg10Format], [intSeg10Length], [bitIsUsed])
        VALUES (@strGLAccountSegment, @strSeg1Name, @intSeg1Format, @intSeg1Length, @strSeg2Name, @intSeg2Format, @intSeg2Length, @strSeg3Name, @intSeg3Format, @intSeg3Length, @strSeg4Name, @intSeg4Format, @intSeg4Length, @strSeg5Name, @intSeg5Format, @intSeg5Length, @strSeg6Name, @intSeg6Format, @intSeg6Length, @strSeg7Name, @intSeg7Format, @intSeg7Length, @strSeg8Name, @intSeg8Format, @intSeg8Length, @strSeg9Name, @intSeg9Format, @intSeg9Length, @strSeg10Name, @intSeg10Format, @intSeg10Length, ISNULL(@bitIsUsed, 0));
END
GO

CREATE PROCEDURE [dbo].[prItemSegmentSetup_Search]
    @intSegmentSetupId int = NULL,
    @intSegmentId int = NULL,
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @strInvNumConv nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[intSegmentSetupId], t.[intSegmentId], t.[strCode], t.[strDescription], t.[strInvNumConv], t.[strOldInvNumConv]
    FROM [dbo].[tblItemSegmentSetup] t
    WHERE (@intSegmentSetupId IS NULL OR t.[intSegmentSetupId] = @intSegmentSetupId)
      AND (@intSegmentId IS NULL OR t.[intSegmentId] = @intSegmentId)
      AND (@strCode IS NULL OR t.[strCode] = @strCode)
      AND (@strDescription IS NULL OR t.[strDescription] = @strDescription)
      AND (@strInvNumConv IS NULL OR t.[strInvNumConv] = @strInvNumConv)
    ORDER BY t.[intSegmentSetupId];
END
GO

CREATE PROCEDURE [dbo].[prItemSegmentSetup_Save]
    @intSegmentSetupId int = NULL,
    @intSegmentId int = NULL,
    @strCode nvarchar(100) = NULL,
    @strDescription nvarchar(255) = NULL,
    @strInvNumConv nvarchar(100) = NULL,
    @strOldInvNumConv nvarchar(100) = NULL
AS
BEGIN
    IF @intSegmentSetupId IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblItemSegmentSetup] WHERE [intSegmentSetupId] = @intSegmentSetupId)
    BEGIN
        UPDATE [dbo].[tblItemSegmentSetup] SET
            [intSegmentId] = ISNULL(@intSegmentId, [intSegmentId]),
            [strCode] = ISNULL(@strCode, [strCode]),
            [strDescription] = ISNULL(@strDescription, [strDescription]),
            [strInvNumConv] = ISNULL(@strInvNumConv, [strInvNumConv]),
            [strOldInvNumConv] = ISNULL(@strOldInvNumConv, [strOldInvNumConv])
        WHERE [intSegmentSetupId] = @intSegmentSetupId;
        SELECT @intSegmentSetupId;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblItemSegmentSetup] ([intSegmentId], [strCode], [strDescription], [strInvNumConv], [strOldInvNumConv])
        VALUES (@intSegmentId, @strCode, @strDescription, @strInvNumConv, @strOldInvNumConv);
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prItemSegmentSetup_Delete]
    @intSegmentSetupId int = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblItemSegmentSetup] WHERE [intSegmentSetupId] = @intSegmentSetupId;
END
GO

CREATE PROCEDURE [dbo].[prItemSegmentFormatSetup_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strInvNumConv], t.[strDesc], t.[intType], t.[bitAllowHyphens], t.[bitSeg1Enabled], t.[bitSeg1Checked], t.[strSeg1Name], t.[intSeg1Attribute], t.[intSeg1Places], t.[bitSeg2Enabled], t.[bitSeg2Checked], t.[strSeg2Name], t.[intSeg2Attribute], t.[intSeg2Places], t.[bitSeg3Enabled], t.[bitSeg3Checked], t.[strSeg3Name], t.[intSeg3Attribute], t.[intSeg3Places], t.[bitSeg4Enabled], t.[bitSeg4Checked], t.[strSeg4Name], t.[intSeg4Attribute], t.[intSeg4Places], t.[bitInactive], t.[bitDefault], t.[intNumberType], t.[strOldInvNumConv], t.[intSeg4Type], t.[strSeg4StartAt], t.[intSeg1Type], t.[strSeg1StartAt], t.[intSeg2Type], t.[strSeg2StartAt], t.[intSeg3Type], t.[strSeg3StartAt]
    FROM [dbo].[tblItemSegmentFormatSetup] t
    ORDER BY t.[strInvNumConv];
END
GO

CREATE PROCEDURE [dbo].[prItemSegmentFormatSetup_Select]
    @SQstrInvNumConv nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strInvNumConv], t.[strDesc], t.[intType], t.[bitAllowHyphens], t.[bitSeg1Enabled], t.[bitSeg1Checked], t.[strSeg1Name], t.[intSeg1Attribute], t.[intSeg1Places], t.[bitSeg2Enabled], t.[bitSeg2Checked], t.[strSeg2Name], t.[intSeg2Attribute], t.[intSeg2Places], t.[bitSeg3Enabled], t.[bitSeg3Checked], t.[strSeg3Name], t.[intSeg3Attribute], t.[intSeg3Places], t.[bitSeg4Enabled], t.[bitSeg4Checked], t.[strSeg4Name], t.[intSeg4Attribute], t.[intSeg4Places], t.[bitInactive], t.[bitDefault], t.[intNumberType], t.[strOldInvNumConv], t.[intSeg4Type], t.[strSeg4StartAt], t.[intSeg1Type], t.[strSeg1StartAt], t.[intSeg2Type], t.[strSeg2StartAt], t.[intSeg3Type], t.[strSeg3StartAt]
    FROM [dbo].[tblItemSegmentFormatSetup] t
    WHERE t.[strInvNumConv] = @SQstrInvNumConv
    ORDER BY t.[strInvNumConv];
END
GO

CREATE PROCEDURE [dbo].[prItemSegmentFormatSetup_Save]
    @strInvNumConv nvarchar(100) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intType int = NULL,
    @bitAllowHyphens bit = NULL,
    @bitSeg1Enabled bit = NULL,
    @bitSeg1Checked bit = NULL,
    @strSeg1Name nvarchar(255) = NULL,
    @intSeg1Attribute int = NULL,
    @intSeg1Places int = NULL,
    @bitSeg2Enabled bit = NULL,
    @bitSeg2Checked bit = NULL,
    @strSeg2Name nvarchar(255) = NULL,
    @intSeg2Attribute int = NULL,
    @intSeg2Places int = NULL,
    @bitSeg3Enabled bit = NULL,
    @bitSeg3Checked bit = NULL,
    @strSeg3Name nvarchar(255) = NULL,
    @intSeg3Attribute int = NULL,
    @intSeg3Places int = NULL,
    @bitSeg4Enabled bit = NULL,
    @bitSeg4Checked bit = NULL,
    @strSeg4Name nvarchar(255) = NULL,
    @intSeg4Attribute int = NULL,
    @intSeg4Places int = NULL,
    @bitInactive bit = NULL,
    @bitDefault bit = NULL,
    @intNumberType int = NULL,
    @strOldInvNumConv nvarchar(100) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblItemSegmentFormatSetup] WHERE [strInvNumConv] = @strInvNumConv)
        UPDATE [dbo].[tblItemSegmentFormatSetup] SET
            [strDesc] = ISNULL(@strDesc, [strDesc]),
            [intType] = ISNULL(@intType, [intType]),
            [bitAllowHyphens] = ISNULL(@bitAllowHyphens, [bitAllowHyphens]),
            [bitSeg1Enabled] = ISNULL(@bitSeg1Enabled, [bitSeg1Enabled]),
            [bitSeg1Checked] = ISNULL(@bitSeg1Checked, [bitSeg1Checked]),
            [strSeg1Name] = ISNULL(@strSeg1Name, [strSeg1Name]),
            [intSeg1Attribute] = ISNULL(@intSeg1Attribute, [intSeg1Attribute]),
            [intSeg1Places] = ISNULL(@intSeg1Places, [intSeg1Places]),
            [bitSeg2Enabled] = ISNULL(@bitSeg2Enabled, [bitSeg2Enabled]),
            [bitSeg2Checked] = ISNULL(@bitSeg2Checked, [bitSeg2Checked]),
            [strSeg2Name] = ISNULL(@strSeg2Name, [strSeg2Name]),
            [intSeg2Attribute] = ISNULL(@intSeg2Attribute, [intSeg2Attribute]),
            [intSeg2Places] = ISNULL(@intSeg2Places, [intSeg2Places]),
            [bitSeg3Enabled] = ISNULL(@bitSeg3Enabled, [bitSeg3Enabled]),
            [bitSeg3Checked] = ISNULL(@bitSeg3Checked, [bitSeg3Checked]),
            [strSeg3Name] = ISNULL(@strSeg3Name, [strSeg3Name]),
            [intSeg3Attribute] = ISNULL(@intSeg3Attribute, [intSeg3Attribute]),
            [intSeg3Places] = ISNULL(@intSeg3Places, [intSeg3Places]),
            [bitSeg4Enabled] = ISNULL(@bitSeg4Enabled, [bitSeg4Enabled]),
            [bitSeg4Checked] = ISNULL(@bitSeg4Checked, [bitSeg4Checked]),
            [strSeg4Name] = ISNULL(@strSeg4Name, [strSeg4Name]),
            [intSeg4Attribute] = ISNULL(@intSeg4Attribute, [intSeg4Attribute]),
            [intSeg4Places] = ISNULL(@intSeg4Places, [intSeg4Places]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive]),
            [bitDefault] = ISNULL(@bitDefault, [bitDefault]),
            [intNumberType] = ISNULL(@intNumberType, [intNumberType]),
            [strOldInvNumConv] = ISNULL(@strOldInvNumConv, [strOldInvNumConv])
        WHERE [strInvNumConv] = @strInvNumConv;
    ELSE
        INSERT INTO [dbo].[tblItemSegmentFormatSetup] ([strInvNumConv], [strDesc], [intType], [bitAllowHyphens], [bitSeg1Enabled], [bitSeg1Checked], [strSeg1Name], [intSeg1Attribute], [intSeg1Places], [bitSeg2Enabled], [bitSeg2Checked], [strSeg2Name], [intSeg2Attribute], [intSeg2Places], [bitSeg3Enabled], [bitSeg3Checked], [strSeg3Name], [intSeg3Attribute], [intSeg3Places], [bitSeg4Enabled], [bitSeg4Checked], [strSeg4Name], [intSeg4Attribute], [intSeg4Places], [bitInactive], [bitDefault], [intNumberType], [strOldInvNumConv])
        VALUES (@strInvNumConv, @strDesc, @intType, ISNULL(@bitAllowHyphens, 0), ISNULL(@bitSeg1Enabled, 0), ISNULL(@bitSeg1Checked, 0), @strSeg1Name, @intSeg1Attribute, @intSeg1Places, ISNULL(@bitSeg2Enabled, 0), ISNULL(@bitSeg2Checked, 0), @strSeg2Name, @intSeg2Attribute, @intSeg2Places, ISNULL(@bitSeg3Enabled, 0), ISNULL(@bitSeg3Checked, 0), @strSeg3Name, @intSeg3Attribute, @intSeg3Places, ISNULL(@bitSeg4Enabled, 0), ISNULL(@bitSeg4Checked, 0), @strSeg4Name, @intSeg4Attribute, @intSeg4Places, ISNULL(@bitInactive, 0), ISNULL(@bitDefault, 0), @intNumberType, @strOldInvNumConv);
END
GO

CREATE PROCEDURE [dbo].[prVendorRecon_Save]
    @lngVenReconId bigint = NULL,
    @strVendorNo nvarchar(100) = NULL,
    @dteReconDate datetime = NULL,
    @decLedgerBalance decimal(19,4) = NULL,
    @decStatementBalance decimal(19,4) = NULL,
    @strUserName nvarchar(255) = NULL,
    @strComment nvarchar(max) = NULL
AS
BEGIN
    IF @lngVenReconId IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblVendorRecon] WHERE [lngVenReconId] = @lngVenReconId)
    BEGIN
        UPDATE [dbo].[tblVendorRecon] SET
            [strVendorNo] = ISNULL(@strVendorNo, [strVendorNo]),
            [dteReconDate] = ISNULL(@dteReconDate, [dteReconDate]),
            [decLedgerBalance] = ISNULL(@decLedgerBalance, [decLedgerBalance]),
            [decStatementBalance] = ISNULL(@decStatementBalance, [decStatementBalance]),
            [strUserName] = ISNULL(@strUserName, [strUserName]),
            [strComment] = ISNULL(@strComment, [strComment])
        WHERE [lngVenReconId] = @lngVenReconId;
        SELECT @lngVenReconId;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblVendorRecon] ([strVendorNo], [dteReconDate], [decLedgerBalance], [decStatementBalance], [strUserName], [strComment])
        VALUES (@strVendorNo, @dteReconDate, ISNULL(@decLedgerBalance, 0), ISNULL(@decStatementBalance, 0), @strUserName, @strComment);
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prVendorRecon_Select]
    @strVendorNo nvarchar(100) = NULL,
    @dteReconDate datetime = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngVenReconId], t.[strVendorNo], t.[dteReconDate], t.[decLedgerBalance], t.[decStatementBalance], t.[strUserName], t.[strComment]
    FROM [dbo].[tblVendorRecon] t
    WHERE (@strVendorNo IS NULL OR t.[strVendorNo] = @strVendorNo) AND (@dteReconDate IS NULL OR t.[dteReconDate] = @dteReconDate)
    ORDER BY t.[lngVenReconId];
END
GO

CREATE PROCEDURE [dbo].[prVendorRecon_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngVenReconId], t.[strVendorNo], t.[dteReconDate], t.[decLedgerBalance], t.[decStatementBalance], t.[strUserName], t.[strComment]
    FROM [dbo].[tblVendorRecon] t
    ORDER BY t.[lngVenReconId];
END
GO

CREATE PROCEDURE [dbo].[prVendorReconRE_Save]
    @strREName nvarchar(255) = NULL,
    @strVendorNo nvarchar(100) = NULL,
    @dteReconDate datetime = NULL,
    @decLedgerBalance decimal(19,4) = NULL,
    @decStatementBalance decimal(19,4) = NULL,
    @strComment nvarchar(max) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblVendorReconRE] WHERE [strREName] = @strREName)
        UPDATE [dbo].[tblVendorReconRE] SET
            [strVendorNo] = ISNULL(@strVendorNo, [strVendorNo]),
            [dteReconDate] = ISNULL(@dteReconDate, [dteReconDate]),
            [decLedgerBalance] = ISNULL(@decLedgerBalance, [decLedgerBalance]),
            [decStatementBalance] = ISNULL(@decStatementBalance, [decStatementBalance]),
            [strComment] = ISNULL(@strComment, [strComment])
        WHERE [strREName] = @strREName;
    ELSE
        INSERT INTO [dbo].[tblVendorReconRE] ([strREName], [strVendorNo], [dteReconDate], [decLedgerBalance], [decStatementBalance], [strComment])
        VALUES (@strREName, @strVendorNo, @dteReconDate, ISNULL(@decLedgerBalance, 0), ISNULL(@decStatementBalance, 0), @strComment);
END
GO

CREATE PROCEDURE [dbo].[prVendorReconRE_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strREName], t.[strVendorNo], t.[dteReconDate], t.[decLedgerBalance], t.[decStatementBalance], t.[strComment], t.[dteLastProcDate]
    FROM [dbo].[tblVendorReconRE] t
    ORDER BY t.[strREName];
END
GO

CREATE PROCEDURE [dbo].[prVendorReconRE_Select]
    @strREName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strREName], t.[strVendorNo], t.[dteReconDate], t.[decLedgerBalance], t.[decStatementBalance], t.[strComment], t.[dteLastProcDate]
    FROM [dbo].[tblVendorReconRE] t
    WHERE t.[strREName] = @strREName
    ORDER BY t.[strREName];
END
GO

CREATE PROCEDURE [dbo].[prVendorReconRE_Delete]
    @strREName nvarchar(255) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblVendorReconRE] WHERE [strREName] = @strREName;
END
GO

CREATE PROCEDURE [dbo].[prVendorReconReasons_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngId], t.[strName], t.[bitInactive]
    FROM [dbo].[tblVendorReconReasons] t
    ORDER BY t.[lngId];
END
GO

CREATE PROCEDURE [dbo].[prVendorReconReasons_Save]
    @lngId bigint = NULL,
    @strName nvarchar(255) = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    IF @lngId IS NOT NULL AND EXISTS (SELECT 1 FROM [dbo].[tblVendorReconReasons] WHERE [lngId] = @lngId)
    BEGIN
        UPDATE [dbo].[tblVendorReconReasons] SET
            [strName] = ISNULL(@strName, [strName]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive])
        WHERE [lngId] = @lngId;
        SELECT @lngId;
    END
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblVendorReconReasons] ([strName], [bitInactive])
        VALUES (@strName, ISNULL(@bitInactive, 0));
        SELECT CAST(SCOPE_IDENTITY() AS bigint);
    END
END
GO

CREATE PROCEDURE [dbo].[prVendorReconReasons_Delete]
    @lngID bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblVendorReconReasons] WHERE [lngId] = @lngId;
END
GO

CREATE PROCEDURE [dbo].[prAcctBudgets_Save]
    @intGLNumber nvarchar(50) = NULL,
    @decPeriod1 decimal(19,4) = NULL,
    @decPeriod2 decimal(19,4) = NULL,
    @decPeriod3 decimal(19,4) = NULL,
    @decPeriod4 decimal(19,4) = NULL,
    @decPeriod5 decimal(19,4) = NULL,
    @decPeriod6 decimal(19,4) = NULL,
    @decPeriod7 decimal(19,4) = NULL,
    @decPeriod8 decimal(19,4) = NULL,
    @decPeriod9 decimal(19,4) = NULL,
    @decPeriod10 decimal(19,4) = NULL,
    @decPeriod11 decimal(19,4) = NULL,
    @decPeriod12 decimal(19,4) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblAcctBudgets] WHERE [intGLNumber] = @intGLNumber)
        UPDATE [dbo].[tblAcctBudgets] SET
            [decPeriod1] = ISNULL(@decPeriod1, [decPeriod1]),
            [decPeriod2] = ISNULL(@decPeriod2, [decPeriod2]),
            [decPeriod3] = ISNULL(@decPeriod3, [decPeriod3]),
            [decPeriod4] = ISNULL(@decPeriod4, [decPeriod4]),
            [decPeriod5] = ISNULL(@decPeriod5, [decPeriod5]),
            [decPeriod6] = ISNULL(@decPeriod6, [decPeriod6]),
            [decPeriod7] = ISNULL(@decPeriod7, [decPeriod7]),
            [decPeriod8] = ISNULL(@decPeriod8, [decPeriod8]),
            [decPeriod9] = ISNULL(@decPeriod9, [decPeriod9]),
            [decPeriod10] = ISNULL(@decPeriod10, [decPeriod10]),
            [decPeriod11] = ISNULL(@decPeriod11, [decPeriod11]),
            [decPeriod12] = ISNULL(@decPeriod12, [decPeriod12])
        WHERE [intGLNumber] = @intGLNumber;
    ELSE
        INSERT INTO [dbo].[tblAcctBudgets] ([intGLNumber], [decPeriod1], [decPeriod2], [decPeriod3], [decPeriod4], [decPeriod5], [decPeriod6], [decPeriod7], [decPeriod8], [decPeriod9], [decPeriod10], [decPeriod11], [decPeriod12])
        VALUES (@intGLNumber, ISNULL(@decPeriod1, 0), ISNULL(@decPeriod2, 0), ISNULL(@decPeriod3, 0), ISNULL(@decPeriod4, 0), ISNULL(@decPeriod5, 0), ISNULL(@decPeriod6, 0), ISNULL(@decPeriod7, 0), ISNULL(@decPeriod8, 0), ISNULL(@decPeriod9, 0), ISNULL(@decPeriod10, 0), ISNULL(@decPeriod11, 0), ISNULL(@decPeriod12, 0));
END
GO

CREATE PROCEDURE [dbo].[prBankRecAccts_Save]
    @intGLNumber nvarchar(50) = NULL,
    @intInterestRev nvarchar(100) = NULL,
    @intInterestExp nvarchar(100) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblBankRecAccts] WHERE [intGLNumber] = @intGLNumber)
        UPDATE [dbo].[tblBankRecAccts] SET
            [intInterestRev] = ISNULL(@intInterestRev, [intInterestRev]),
            [intInterestExp] = ISNULL(@intInterestExp, [intInterestExp])
        WHERE [intGLNumber] = @intGLNumber;
    ELSE
        INSERT INTO [dbo].[tblBankRecAccts] ([intGLNumber], [intInterestRev], [intInterestExp])
        VALUES (@intGLNumber, @intInterestRev, @intInterestExp);
END
GO

CREATE PROCEDURE [dbo].[prContractBillTypes_Save]
    @strContBillType nvarchar(100) = NULL,
    @strContBillTypeDesc nvarchar(255) = NULL,
    @bitInactive bit = NULL,
    @intChargeonFreq int = NULL,
    @intChargeonFreqType int = NULL,
    @intChargeonDay int = NULL,
    @bitChargeImmediate bit = NULL,
    @bitLimitOccourance bit = NULL,
    @intLimitOccouranceTimes int = NULL,
    @dteSystemDate datetime = NULL,
    @dteActivateFrom datetime = NULL,
    @dteTerminateOn datetime = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblContractBillTypes] WHERE [strContBillType] = @strContBillType)
        UPDATE [dbo].[tblContractBillTypes] SET
            [strContBillTypeDesc] = ISNULL(@strContBillTypeDesc, [strContBillTypeDesc]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive]),
            [intChargeonFreq] = ISNULL(@intChargeonFreq, [intChargeonFreq]),
            [intChargeonFreqType] = ISNULL(@intChargeonFreqType, [intChargeonFreqType]),
            [intChargeonDay] = ISNULL(@intChargeonDay, [intChargeonDay]),
            [bitChargeImmediate] = ISNULL(@bitChargeImmediate, [bitChargeImmediate]),
            [bitLimitOccourance] = ISNULL(@bitLimitOccourance, [bitLimitOccourance]),
            [intLimitOccouranceTimes] = ISNULL(@intLimitOccouranceTimes, [intLimitOccouranceTimes]),
            [dteSystemDate] = ISNULL(@dteSystemDate, [dteSystemDate]),
            [dteActivateFrom] = ISNULL(@dteActivateFrom, [dteActivateFrom]),
            [dteTerminateOn] = ISNULL(@dteTerminateOn, [dteTerminateOn])
        WHERE [strContBillType] = @strContBillType;
    ELSE
        INSERT INTO [dbo].[tblContractBillTypes] ([strContBillType], [strContBillTypeDesc], [bitInactive], [intChargeonFreq], [intChargeonFreqType], [intChargeonDay], [bitChargeImmediate], [bitLimitOccourance], [intLimitOccouranceTimes], [dteSystemDate], [dteActivateFrom], [dteTerminateOn])
        VALUES (@strContBillType, @strContBillTypeDesc, ISNULL(@bitInactive, 0), @intChargeonFreq, @intChargeonFreqType, @intChargeonDay, ISNULL(@bitChargeImmediate, 0), ISNULL(@bitLimitOccourance, 0), @intLimitOccouranceTimes, @dteSystemDate, @dteActivateFrom, @dteTerminateOn);
END
GO

CREATE PROCEDURE [dbo].[prContractBillTypes_Select]
    @strContBillType nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strContBillType], t.[strContBillTypeDesc], t.[bitInactive], t.[intChargeonFreq], t.[intChargeonFreqType], t.[intChargeonDay], t.[bitChargeImmediate], t.[bitLimitOccourance], t.[intLimitOccouranceTimes], t.[dteSystemDate], t.[dteActivateFrom], t.[dteTerminateOn]
    FROM [dbo].[tblContractBillTypes] t
    WHERE t.[strContBillType] = @strContBillType
    ORDER BY t.[strContBillType];
END
GO

CREATE PROCEDURE [dbo].[prContractBillTypes_Delete]
    @strContBillType nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblContractBillTypes] WHERE [strContBillType] = @strContBillType;
END
GO

CREATE PROCEDURE [dbo].[prInvLocationBin_Save]
    @SQlngId bigint = NULL OUTPUT,
    @SQstrLocationName nvarchar(255) = NULL,
    @SQstrBinCode nvarchar(100) = NULL,
    @SQstrDescription nvarchar(255) = NULL,
    @SQdecCapacity decimal(19,4) = NULL,
    @SQstrCapacityUnit nvarchar(100) = NULL,
    @SQbitPickingBin bit = NULL,
    @SQbitReceivingBin bit = NULL,
    @SQbitProductionBin bit = NULL,
    @SQbitStockingBin bit = NULL,
    @SQbitInactive bit = NULL
AS
BEGIN
    IF @SQlngId IS NOT NULL AND @SQlngId <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblInvLocBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblInvLocBin] SET
            [strLocName] = ISNULL(@SQstrLocationName, [strLocName]),
            [strBinCode] = ISNULL(@SQstrBinCode, [strBinCode]),
            [strDescription] = ISNULL(@SQstrDescription, [strDescription]),
            [decCapacity] = ISNULL(@SQdecCapacity, [decCapacity]),
            [strCapacityUnit] = ISNULL(@SQstrCapacityUnit, [strCapacityUnit]),
            [bitPickingBin] = ISNULL(@SQbitPickingBin, [bitPickingBin]),
            [bitReceivingBin] = ISNULL(@SQbitReceivingBin, [bitReceivingBin]),
            [bitProductionBin] = ISNULL(@SQbitProductionBin, [bitProductionBin]),
            [bitStockingBin] = ISNULL(@SQbitStockingBin, [bitStockingBin]),
            [bitInactive] = ISNULL(@SQbitInactive, [bitInactive])
        WHERE [lngId] = @SQlngId;
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblInvLocBin] ([strLocName], [strBinCode], [strDescription], [decCapacity], [strCapacityUnit], [bitPickingBin], [bitReceivingBin], [bitProductionBin], [bitStockingBin], [bitInactive])
        VALUES (@SQstrLocationName, @SQstrBinCode, @SQstrDescription, ISNULL(@SQdecCapacity, 0), @SQstrCapacityUnit, ISNULL(@SQbitPickingBin, 0), ISNULL(@SQbitReceivingBin, 0), ISNULL(@SQbitProductionBin, 0), ISNULL(@SQbitStockingBin, 0), ISNULL(@SQbitInactive, 0));
        SET @SQlngId = SCOPE_IDENTITY();
    END
END
GO

CREATE PROCEDURE [dbo].[prInvLocationBin_Delete]
    @SQstrBinCode nvarchar(100) = NULL,
    @SQstrLocationName nvarchar(255) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblInvLocBin] WHERE [strBinCode] = @SQstrBinCode AND [strLocName] = @SQstrLocationName;
END
GO

CREATE PROCEDURE [dbo].[prInvBinExt_Save]
    @SQstrPartNumber nvarchar(100) = NULL,
    @SQstrLocationName nvarchar(255) = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecAvail decimal(19,4) = NULL,
    @SQdecAlloc decimal(19,4) = NULL,
    @SQdecOnHand decimal(19,4) = NULL,
    @SQdecMaximumQty decimal(19,4) = NULL,
    @SQbitAllowed bit = NULL,
    @SQbitDefault bit = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblInvExtBin] WHERE [strPartNumber] = @SQstrPartNumber AND [strLocName] = @SQstrLocationName AND [lngBinId] = @SQlngBinId)
        UPDATE [dbo].[tblInvExtBin] SET
            [decAvail] = ISNULL(@SQdecAvail, [decAvail]),
            [decAlloc] = ISNULL(@SQdecAlloc, [decAlloc]),
            [decOnHand] = ISNULL(@SQdecOnHand, [decOnHand]),
            [decMaximumQty] = ISNULL(@SQdecMaximumQty, [decMaximumQty]),
            [bitAllowed] = ISNULL(@SQbitAllowed, [bitAllowed]),
            [bitDefault] = ISNULL(@SQbitDefault, [bitDefault])
        WHERE [strPartNumber] = @SQstrPartNumber AND [strLocName] = @SQstrLocationName AND [lngBinId] = @SQlngBinId;
    ELSE
        INSERT INTO [dbo].[tblInvExtBin] ([strPartNumber], [strLocName], [lngBinId], [decAvail], [decAlloc], [decOnHand], [decMaximumQty], [bitAllowed], [bitDefault])
        VALUES (@SQstrPartNumber, @SQstrLocationName, @SQlngBinId, ISNULL(@SQdecAvail, 0), ISNULL(@SQdecAlloc, 0), ISNULL(@SQdecOnHand, 0), ISNULL(@SQdecMaximumQty, 0), ISNULL(@SQbitAllowed, 0), ISNULL(@SQbitDefault, 0));
END
GO

CREATE PROCEDURE [dbo].[prInvBinExt_Delete]
    @SQstrPartNumber nvarchar(100) = NULL,
    @SQstrLocationName nvarchar(255) = NULL,
    @SQlngBinId bigint = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblInvExtBin] WHERE [strPartNumber] = @SQstrPartNumber AND [strLocName] = @SQstrLocationName AND [lngBinId] = @SQlngBinId;
END
GO

CREATE PROCEDURE [dbo].[prCompany_Select]
    @strName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strName], t.[strStreet1], t.[strStreet2], t.[strCity], t.[strProvince], t.[strPostal], t.[strCountry], t.[strPhone1], t.[strPhone2], t.[strFax], t.[strEmail], t.[strCK], t.[strVAT], t.[dteLYStarted], t.[dteLYEnded], t.[dteYearStarts], t.[dteYearEnds], t.[dteEarliestTran], t.[dtePeriodClose], t.[strCountryCode], t.[imgLogo], t.[strCoSerial], t.[strCloudUsername], t.[strCloudPassword]
    FROM [dbo].[tblCompany] t
    WHERE t.[strName] = @strName
    ORDER BY t.[strName];
END
GO

CREATE PROCEDURE [dbo].[prCompanyOptions_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[bitAddSignature], t.[bitAirAllowDocumentCrediting], t.[bitAPAllowProcessTotal], t.[bitAPAutoPrintInv], t.[bitAPClearDocs], CAST(t.[bitAPDefDept] AS int) AS [bitAPDefDept], t.[bitAPPmtRequiresApprovals], t.[bitARAllowProcessTotal], t.[bitARAutoPrintInv], t.[bitARClearDocs], t.[bitARCompoundedInt], CAST(t.[bitARDefDept] AS int) AS [bitARDefDept], t.[bitARDefSP], t.[bitARDelAdvSO], t.[bitARIncludeOpenOrdersInCreditLimit], t.[blnARRequestVAT], t.[bitARSalesPersonLevel], t.[bitARShowPricesDAPrint], t.[bitARShowPricesDAProcess], t.[bitARSplitPmtOnCOD], CAST(t.[bitAutoApplyCreditNotes] AS int) AS [bitAutoApplyCreditNotes], t.[bitAutoInvokeDA], t.[bitAutoInvokeGRV], t.[bitAutoSMSInv], t.[butAutoSMSQu], t.[bitAutoSMSSO], t.[bitBlockDesc], t.[bitBlockDescP], t.[bitBlockOnOverdueORDConvert], t.[bitBlockOrigInvReprint], t.[bitBlockUnit], t.[bitBlockUnitP], t.[bitCentersPOS], t.[bitCreditRequestActive], t.[bitCurrencyHasDecimal], t.[bitDisableAirtime], t.[bitDSAutoPrintInv], t.[bitDSValidateDailySales], t.[bitFHQRequireApproval], t.[bitGRVBlindReceive], t.[bitHighPriority], t.[bitInvAdjustWHTransferCost], t.[bitInvExtDescOnCR], t.[bitInvExtDescOnPI], t.[bitInvExtDescOnPO], t.[bitInvExtDescOnPQ], t.[bitInvExtDescOnSFHQ], t.[bitInvExtDescOnSI], t.[bitInvExtDescOnSO], t.[bitInvExtDescOnSQ], t.[bitInvImgOnCR], t.[bitInvImgOnPI], t.[bitInvImgOnPO], t.[bitInvImgOnPQ], t.[bitInvImgOnSFHQ], t.[bitInvImgOnSI], t.[bitInvImgOnSO], t.[bitInvImgOnSQ], t.[bitInvLotsOverUnder], t.[bitInvPay], t.[bitInvRec], t.[bitInvSessOnly], t.[bitItemNumConvActive], t.[bitJELinked], t.[bitNegInv], t.[bitNegInvMovingAvg], t.[bitNonIntegrated], t.[bitNonIntegratedChanged], t.[bitOverCreditLimitConvert], t.[bitPCAllocPerc], t.[bitPCInvAdj], t.[bitPCJournal], t.[bitPCPurch], t.[bitPCRecPayJnl], t.[bitPCSales], t.[bitPOSEnableCenters], t.[bitPOSEnableUDF], t.[bitPOSEnableUpsell], t.[bitProjAllowPostInactive], t.[bitProjDelAdvice], t.[bitProjFHQuotes], t.[bitProjGRV], t.[bitProjJournal], t.[bitProjPurch], t.[bitProjRecPayJnl], t.[bitProjSales], t.[bitQSUseMarkup], t.[bitReadReceipt], t.[bitSendDirect], t.[bitSendOutlook], t.[bitSessionFuture], t.[bitSMSAuto], t.[bitSMTPAuth], t.[bitSMTPRequireSSL], t.[bitSortInvDesc], t.[bitStockTakeMethod], t.[bitTransFuture], t.[bitUDFinCat], t.[bitUseCredit], t.[bitVendStockCodes], t.[bitWHAutoAssignPT], t.[bitWHAutoPrintInv], t.[bitWithholdingTaxAP], t.[bitWithholdingTaxAR], t.[decARMinValueForVAT], t.[decCreditAmt], t.[decCreditBlockSILimit], t.[decCreditBlockSOLimit], t.[decQSPct], t.[decRecIntRate], t.[intAirProvider], t.[intAPAuthReq], t.[intAPCreateReturn], t.[intAPOverReceiving], t.[intAPPartDeliveries], t.[intAPRefChk], t.[intAPRefReq], t.[intARAuthReq], t.[intARCreateReturn], t.[intBlockOnOverdueINV], t.[intBlockOnOverdueORD], t.[intCNReasonReq], t.[intDecimalQuantity], t.[intDefUpdateBank], t.[intDepreciationCalculationMethod], CAST(t.[intGLMode] AS int) AS [intGLMode], t.[intGPCalcInvLevel], t.[intGPCalcLPP], t.[intOverCreditLimit], t.[intPayCodeConSeg1CharCount], t.[intPayCodeConSeg2CharCount], t.[intPayCodeConvention], t.[intPayPeriod1], t.[intPayPeriod2], t.[intPayPeriod3], t.[intPDepartmentReq], t.[intPOSAuthReq], t.[intProcessDocs], t.[intProcessDocsP], t.[intRDepartmentReq], t.[intRecCodeConSeg1CharCount], t.[intRecCodeConSeg2CharCount], t.[intRecCodeConvention], t.[intRecPeriod1], t.[intRecPeriod2], t.[intRecPeriod3], t.[intRefChk], t.[intRefReq], t.[intReportTimeout], t.[intReportTimeoutVPN], t.[intReqPay], t.[intReqRec], t.[intSalesPersonReq], t.[intSMTPPort], t.[intSpellMode], t.[strAirAccNo], t.[strAirKey], t.[strAirPassword], t.[strAirURL], t.[strAirUsername], t.[strAutoINV], t.[strAutoPI], t.[strAutoPO], t.[strAutoQU], t.[strAutoRQ], t.[strAutoSMSInv], t.[strAutoSMSQu], t.[strAutoSMSSO], t.[strAutoSO], t.[strEmailFrom], t.[strFHQPricelist], t.[strPayCodeConSeg1CharType], t.[strPayCodeConSeg2CharType], t.[strRecCodeConSeg1CharType], t.[strRecCodeConSeg2CharType], t.[strSMTP], t.[strSMTPPwd], t.[strSMTPUser]
    FROM [dbo].[tblCoOpts] t
    ;
END
GO

CREATE PROCEDURE [dbo].[prInv_Search]
    @strPartNumber nvarchar(50) = NULL,
    @strDesc nvarchar(255) = NULL,
    @intType tinyint = NULL,
    @strCategory nvarchar(100) = NULL,
    @intExpAcct nvarchar(100) = NULL,
    @decCostOnPO decimal(19,4) = NULL,
    @bitUseLPPOnPO bit = NULL,
    @intReorderQty int = NULL,
    @strBuyUnit nvarchar(100) = NULL,
    @strStockUnit nvarchar(100) = NULL,
    @decBuyToStock decimal(19,4) = NULL,
    @bitAllowPriceChg bit = NULL,
    @dteDateLastSale datetime = NULL,
    @dteLastPurchase datetime = NULL,
    @decLastPPUnit decimal(19,4) = NULL,
    @dteLastUpdated datetime = NULL,
    @bitUseBOM bit = NULL,
    @intBOMQty int = NULL,
    @strAddInfo nvarchar(max) = NULL,
    @bitInactive bit = NULL,
    @decSumAvail decimal(19,4) = NULL,
    @decSumAlloc decimal(19,4) = NULL,
    @decSumOnHand decimal(19,4) = NULL,
    @decSumValue decimal(19,4) = NULL,
    @decSumOnOrder decimal(19,4) = NULL,
    @decSumOpenQty decimal(19,4) = NULL,
    @decSumOpenValue decimal(19,4) = NULL,
    @decSumValYearStart decimal(19,4) = NULL,
    @decSumQtyYearStart decimal(19,4) = NULL,
    @decSumAmtSoldYTD decimal(19,4) = NULL,
    @decSumAmtSoldLY decimal(19,4) = NULL,
    @decSumQtySoldYTD decimal(19,4) = NULL,
    @decSumQtySoldLY decimal(19,4) = NULL,
    @decSumCOGSYTD decimal(19,4) = NULL,
    @decSumCOGSLY decimal(19,4) = NULL,
    @intSumNumTransYTD bigint = NULL,
    @intSumNumTransLY bigint = NULL,
    @bitAutoBuild bit = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @strBarCode nvarchar(100) = NULL,
    @decStandardCost decimal(19,4) = NULL,
    @bitItemNumConvUsed bit = NULL,
    @strSellUnit nvarchar(100) = NULL,
    @strSellStockUnit nvarchar(100) = NULL,
    @decSellFromStock decimal(19,4) = NULL,
    @strItemSegment1 nvarchar(100) = NULL,
    @strItemSegment2 nvarchar(100) = NULL,
    @strItemSegment3 nvarchar(100) = NULL,
    @strItemSegment4 nvarchar(100) = NULL,
    @strInvNumConv nvarchar(100) = NULL,
    @bitInvSerialType bit = NULL,
    @strInvSerialType nvarchar(100) = NULL,
    @decRepairCharge decimal(19,4) = NULL,
    @strBarCode2 nvarchar(100) = NULL,
    @bitVoucherEnabled bit = NULL,
    @strVoucherCode nvarchar(100) = NULL,
    @decDefSaleQty decimal(19,4) = NULL,
    @strExtendedDesc nvarchar(max) = NULL,
    @bitInvExtDescOnSI bit = NULL,
    @bitInvExtDescOnSO bit = NULL,
    @bitInvExtDescOnSQ bit = NULL,
    @bitInvExtDescOnSFHQ bit = NULL,
    @bitInvExtDescOnCR bit = NULL,
    @bitInvExtDescOnPI bit = NULL,
    @bitInvExtDescOnPO bit = NULL,
    @bitInvExtDescOnPQ bit = NULL,
    @bitWebstoreItem bit = NULL,
    @decSumManuf decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strPartNumber], t.[strDesc], t.[intType], t.[strCategory], t.[intExpAcct], t.[decCostOnPO], t.[bitUseLPPOnPO], t.[intReorderQty], t.[strBuyUnit], t.[strStockUnit], t.[decBuyToStock], t.[bitAllowPriceChg], t.[dteDateLastSale], t.[dteLastPurchase], t.[decLastPPUnit], t.[dteLastUpdated], t.[bitUseBOM], t.[intBOMQty], t.[strAddInfo], t.[bitInactive], t.[decSumAvail], t.[decSumAlloc], t.[decSumOnHand], t.[decSumValue], t.[decSumOnOrder], t.[decSumOpenQty], t.[decSumOpenValue], t.[decSumValYearStart], t.[decSumQtyYearStart], t.[decSumAmtSoldYTD], t.[decSumAmtSoldLY], t.[decSumQtySoldYTD], t.[decSumQtySoldLY], t.[decSumCOGSYTD], t.[decSumCOGSLY], t.[intSumNumTransYTD], t.[intSumNumTransLY], t.[bitAutoBuild], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[strBarCode], t.[decStandardCost], t.[bitItemNumConvUsed], t.[strSellUnit], t.[strSellStockUnit], t.[decSellFromStock], t.[strItemSegment1], t.[strItemSegment2], t.[strItemSegment3], t.[strItemSegment4], t.[strInvNumConv], t.[bitInvSerialType], t.[strInvSerialType], t.[decRepairCharge], t.[strBarCode2], t.[bitVoucherEnabled], t.[strVoucherCode], t.[decDefSaleQty], t.[strExtendedDesc], t.[bitInvExtDescOnSI], t.[bitInvExtDescOnSO], t.[bitInvExtDescOnSQ], t.[bitInvExtDescOnSFHQ], t.[bitInvExtDescOnCR], t.[bitInvExtDescOnPI], t.[bitInvExtDescOnPO], t.[bitInvExtDescOnPQ], t.[bitWebstoreItem], t.[decSumManuf]
    FROM [dbo].[tblInv] t
    WHERE (@strPartNumber IS NULL OR t.[strPartNumber] = @strPartNumber)
      AND (@strDesc IS NULL OR t.[strDesc] = @strDesc)
      AND (@intType IS NULL OR t.[intType] = @intType)
      AND (@strCategory IS NULL OR t.[strCategory] = @strCategory)
      AND (@intExpAcct IS NULL OR t.[intExpAcct] = @intExpAcct)
      AND (@decCostOnPO IS NULL OR t.[decCostOnPO] = @decCostOnPO)
      AND (@bitUseLPPOnPO IS NULL OR t.[bitUseLPPOnPO] = @bitUseLPPOnPO)
      AND (@intReorderQty IS NULL OR t.[intReorderQty] = @intReorderQty)
      AND (@strBuyUnit IS NULL OR t.[strBuyUnit] = @strBuyUnit)
      AND (@strStockUnit IS NULL OR t.[strStockUnit] = @strStockUnit)
      AND (@decBuyToStock IS NULL OR t.[decBuyToStock] = @decBuyToStock)
      AND (@bitAllowPriceChg IS NULL OR t.[bitAllowPriceChg] = @bitAllowPriceChg)
      AND (@dteDateLastSale IS NULL OR t.[dteDateLastSale] = @dteDateLastSale)
      AND (@dteLastPurchase IS NULL OR t.[dteLastPurchase] = @dteLastPurchase)
      AND (@decLastPPUnit IS NULL OR t.[decLastPPUnit] = @decLastPPUnit)
      AND (@dteLastUpdated IS NULL OR t.[dteLastUpdated] = @dteLastUpdated)
      AND (@bitUseBOM IS NULL OR t.[bitUseBOM] = @bitUseBOM)
      AND (@intBOMQty IS NULL OR t.[intBOMQty] = @intBOMQty)
      AND (@bitInactive IS NULL OR t.[bitInactive] = @bitInactive)
      AND (@decSumAvail IS NULL OR t.[decSumAvail] = @decSumAvail)
      AND (@decSumAlloc IS NULL OR t.[decSumAlloc] = @decSumAlloc)
      AND (@decSumOnHand IS NULL OR t.[decSumOnHand] = @decSumOnHand)
      AND (@decSumValue IS NULL OR t.[decSumValue] = @decSumValue)
      AND (@decSumOnOrder IS NULL OR t.[decSumOnOrder] = @decSumOnOrder)
      AND (@decSumOpenQty IS NULL OR t.[decSumOpenQty] = @decSumOpenQty)
      AND (@decSumOpenValue IS NULL OR t.[decSumOpenValue] = @decSumOpenValue)
      AND (@decSumValYearStart IS NULL OR t.[decSumValYearStart] = @decSumValYearStart)
      AND (@decSumQtyYearStart IS NULL OR t.[decSumQtyYearStart] = @decSumQtyYearStart)
      AND (@decSumAmtSoldYTD IS NULL OR t.[decSumAmtSoldYTD] = @decSumAmtSoldYTD)
      AND (@decSumAmtSoldLY IS NULL OR t.[decSumAmtSoldLY] = @decSumAmtSoldLY)
      AND (@decSumQtySoldYTD IS NULL OR t.[decSumQtySoldYTD] = @decSumQtySoldYTD)
      AND (@decSumQtySoldLY IS NULL OR t.[decSumQtySoldLY] = @decSumQtySoldLY)
      AND (@decSumCOGSYTD IS NULL OR t.[decSumCOGSYTD] = @decSumCOGSYTD)
      AND (@decSumCOGSLY IS NULL OR t.[decSumCOGSLY] = @decSumCOGSLY)
      AND (@intSumNumTransYTD IS NULL OR t.[intSumNumTransYTD] = @intSumNumTransYTD)
      AND (@intSumNumTransLY IS NULL OR t.[intSumNumTransLY] = @intSumNumTransLY)
      AND (@bitAutoBuild IS NULL OR t.[bitAutoBuild] = @bitAutoBuild)
      AND (@strField1 IS NULL OR t.[strField1] = @strField1)
      AND (@strField2 IS NULL OR t.[strField2] = @strField2)
      AND (@strField3 IS NULL OR t.[strField3] = @strField3)
      AND (@strField4 IS NULL OR t.[strField4] = @strField4)
      AND (@strField5 IS NULL OR t.[strField5] = @strField5)
      AND (@strField6 IS NULL OR t.[strField6] = @strField6)
      AND (@strBarCode IS NULL OR t.[strBarCode] = @strBarCode)
      AND (@decStandardCost IS NULL OR t.[decStandardCost] = @decStandardCost)
      AND (@bitItemNumConvUsed IS NULL OR t.[bitItemNumConvUsed] = @bitItemNumConvUsed)
      AND (@strSellUnit IS NULL OR t.[strSellUnit] = @strSellUnit)
      AND (@strSellStockUnit IS NULL OR t.[strSellStockUnit] = @strSellStockUnit)
      AND (@decSellFromStock IS NULL OR t.[decSellFromStock] = @decSellFromStock)
      AND (@strItemSegment1 IS NULL OR t.[strItemSegment1] = @strItemSegment1)
      AND (@strItemSegment2 IS NULL OR t.[strItemSegment2] = @strItemSegment2)
      AND (@strItemSegment3 IS NULL OR t.[strItemSegment3] = @strItemSegment3)
      AND (@strItemSegment4 IS NULL OR t.[strItemSegment4] = @strItemSegment4)
      AND (@strInvNumConv IS NULL OR t.[strInvNumConv] = @strInvNumConv)
      AND (@bitInvSerialType IS NULL OR t.[bitInvSerialType] = @bitInvSerialType)
      AND (@strInvSerialType IS NULL OR t.[strInvSerialType] = @strInvSerialType)
      AND (@decRepairCharge IS NULL OR t.[decRepairCharge] = @decRepairCharge)
      AND (@strBarCode2 IS NULL OR t.[strBarCode2] = @strBarCode2)
      AND (@bitVoucherEnabled IS NULL OR t.[bitVoucherEnabled] = @bitVoucherEnabled)
      AND (@strVoucherCode IS NULL OR t.[strVoucherCode] = @strVoucherCode)
      AND (@decDefSaleQty IS NULL OR t.[decDefSaleQty] = @decDefSaleQty)
      AND (@bitInvExtDescOnSI IS NULL OR t.[bitInvExtDescOnSI] = @bitInvExtDescOnSI)
      AND (@bitInvExtDescOnSO IS NULL OR t.[bitInvExtDescOnSO] = @bitInvExtDescOnSO)
      AND (@bitInvExtDescOnSQ IS NULL OR t.[bitInvExtDescOnSQ] = @bitInvExtDescOnSQ)
      AND (@bitInvExtDescOnSFHQ IS NULL OR t.[bitInvExtDescOnSFHQ] = @bitInvExtDescOnSFHQ)
      AND (@bitInvExtDescOnCR IS NULL OR t.[bitInvExtDescOnCR] = @bitInvExtDescOnCR)
      AND (@bitInvExtDescOnPI IS NULL OR t.[bitInvExtDescOnPI] = @bitInvExtDescOnPI)
      AND (@bitInvExtDescOnPO IS NULL OR t.[bitInvExtDescOnPO] = @bitInvExtDescOnPO)
      AND (@bitInvExtDescOnPQ IS NULL OR t.[bitInvExtDescOnPQ] = @bitInvExtDescOnPQ)
      AND (@bitWebstoreItem IS NULL OR t.[bitWebstoreItem] = @bitWebstoreItem)
      AND (@decSumManuf IS NULL OR t.[decSumManuf] = @decSumManuf)
    ORDER BY t.[strPartNumber];
END
GO

CREATE PROCEDURE [dbo].[prInv_Select]
    @strPartNumber nvarchar(50) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strPartNumber], t.[strDesc], t.[intType], t.[strCategory], t.[intExpAcct], t.[decCostOnPO], t.[bitUseLPPOnPO], t.[intReorderQty], t.[strBuyUnit], t.[strStockUnit], t.[decBuyToStock], t.[bitAllowPriceChg], t.[dteDateLastSale], t.[dteLastPurchase], t.[decLastPPUnit], t.[dteLastUpdated], t.[bitUseBOM], t.[intBOMQty], t.[strAddInfo], t.[bitInactive], t.[decSumAvail], t.[decSumAlloc], t.[decSumOnHand], t.[decSumValue], t.[decSumOnOrder], t.[decSumOpenQty], t.[decSumOpenValue], t.[decSumValYearStart], t.[decSumQtyYearStart], t.[decSumAmtSoldYTD], t.[decSumAmtSoldLY], t.[decSumQtySoldYTD], t.[decSumQtySoldLY], t.[decSumCOGSYTD], t.[decSumCOGSLY], t.[intSumNumTransYTD], t.[intSumNumTransLY], t.[bitAutoBuild], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[strBarCode], t.[decStandardCost], t.[bitItemNumConvUsed], t.[strSellUnit], t.[strSellStockUnit], t.[decSellFromStock], t.[strItemSegment1], t.[strItemSegment2], t.[strItemSegment3], t.[strItemSegment4], t.[strInvNumConv], t.[bitInvSerialType], t.[strInvSerialType], t.[decRepairCharge], t.[strBarCode2], t.[bitVoucherEnabled], t.[strVoucherCode], t.[decDefSaleQty], t.[strExtendedDesc], t.[bitInvExtDescOnSI], t.[bitInvExtDescOnSO], t.[bitInvExtDescOnSQ], t.[bitInvExtDescOnSFHQ], t.[bitInvExtDescOnCR], t.[bitInvExtDescOnPI], t.[bitInvExtDescOnPO], t.[bitInvExtDescOnPQ], t.[bitWebstoreItem], t.[decSumManuf]
    FROM [dbo].[tblInv] t
    WHERE t.[strPartNumber] = @strPartNumber
    ORDER BY t.[strPartNumber];
END
GO

CREATE PROCEDURE [dbo].[prInv_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strPartNumber], t.[strDesc], t.[intType], t.[strCategory], t.[intExpAcct], t.[decCostOnPO], t.[bitUseLPPOnPO], t.[intReorderQty], t.[strBuyUnit], t.[strStockUnit], t.[decBuyToStock], t.[bitAllowPriceChg], t.[dteDateLastSale], t.[dteLastPurchase], t.[decLastPPUnit], t.[dteLastUpdated], t.[bitUseBOM], t.[intBOMQty], t.[strAddInfo], t.[bitInactive], t.[decSumAvail], t.[decSumAlloc], t.[decSumOnHand], t.[decSumValue], t.[decSumOnOrder], t.[decSumOpenQty], t.[decSumOpenValue], t.[decSumValYearStart], t.[decSumQtyYearStart], t.[decSumAmtSoldYTD], t.[decSumAmtSoldLY], t.[decSumQtySoldYTD], t.[decSumQtySoldLY], t.[decSumCOGSYTD], t.[decSumCOGSLY], t.[intSumNumTransYTD], t.[intSumNumTransLY], t.[bitAutoBuild], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[strBarCode], t.[decStandardCost], t.[bitItemNumConvUsed], t.[strSellUnit], t.[strSellStockUnit], t.[decSellFromStock], t.[strItemSegment1], t.[strItemSegment2], t.[strItemSegment3], t.[strItemSegment4], t.[strInvNumConv], t.[bitInvSerialType], t.[strInvSerialType], t.[decRepairCharge], t.[strBarCode2], t.[bitVoucherEnabled], t.[strVoucherCode], t.[decDefSaleQty], t.[strExtendedDesc], t.[bitInvExtDescOnSI], t.[bitInvExtDescOnSO], t.[bitInvExtDescOnSQ], t.[bitInvExtDescOnSFHQ], t.[bitInvExtDescOnCR], t.[bitInvExtDescOnPI], t.[bitInvExtDescOnPO], t.[bitInvExtDescOnPQ], t.[bitWebstoreItem], t.[decSumManuf]
    FROM [dbo].[tblInv] t
    ORDER BY t.[strPartNumber];
END
GO

CREATE PROCEDURE [dbo].[prVendors_Select]
    @strVendName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strVendName], t.[strStreet1], t.[strStreet2], t.[strCity], t.[strProvince], t.[strPostal], t.[strPhone], t.[strCellPhone], t.[strFax], t.[strEmail], t.[strVAT], t.[strCK], t.[decBalDue], t.[decYTDPurch], t.[decOpenOrders], t.[intDelMethod], t.[bitInventoryVendor], t.[bitExpenseVendor], t.[intExpAcct], t.[bitInactive], t.[dteLastUpdated], t.[strContact], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[strTaxCode], t.[dteSince], t.[strNotes], t.[uID], t.[strVendDesc], t.[strCountry], t.[strTerm], t.[intDept], t.[strCurrency], t.[decBalDueF], t.[decYTDPurchF], t.[decOpenOrdersF], t.[strField7], t.[strField8], t.[strField9], t.[strField10], t.[strField11], t.[strField12], t.[strVendCategory], t.[strCountryCode], t.[strTenderType], t.[decTradeDiscPerc], t.[bitWithholdTax], t.[strWithholdTaxCode]
    FROM [dbo].[tblVendors] t
    WHERE t.[strVendName] = @strVendName
    ORDER BY t.[strVendName];
END
GO

CREATE PROCEDURE [dbo].[prCustomerContacts_Search]
    @lngID bigint = NULL,
    @strName nvarchar(255) = NULL,
    @strCustName nvarchar(255) = NULL,
    @intJobTitle bigint = NULL,
    @strEmail nvarchar(255) = NULL,
    @strTel nvarchar(100) = NULL,
    @strFax nvarchar(100) = NULL,
    @strCell nvarchar(100) = NULL,
    @strStreet1 nvarchar(100) = NULL,
    @strStreet2 nvarchar(100) = NULL,
    @strCity nvarchar(100) = NULL,
    @strProvince nvarchar(100) = NULL,
    @strPostal nvarchar(100) = NULL,
    @strNotes nvarchar(max) = NULL,
    @strFacebook nvarchar(100) = NULL,
    @strLinkedIn nvarchar(100) = NULL,
    @strSkype nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strName], t.[strCustName], t.[intJobTitle], t.[strEmail], t.[strTel], t.[strFax], t.[strCell], t.[strStreet1], t.[strStreet2], t.[strCity], t.[strProvince], t.[strPostal], t.[strNotes], t.[strFacebook], t.[strLinkedIn], t.[strSkype], t.[imgPicture]
    FROM [dbo].[tblCustomerContacts] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strName IS NULL OR t.[strName] = @strName)
      AND (@strCustName IS NULL OR t.[strCustName] = @strCustName)
      AND (@intJobTitle IS NULL OR t.[intJobTitle] = @intJobTitle)
      AND (@strEmail IS NULL OR t.[strEmail] = @strEmail)
      AND (@strTel IS NULL OR t.[strTel] = @strTel)
      AND (@strFax IS NULL OR t.[strFax] = @strFax)
      AND (@strCell IS NULL OR t.[strCell] = @strCell)
      AND (@strStreet1 IS NULL OR t.[strStreet1] = @strStreet1)
      AND (@strStreet2 IS NULL OR t.[strStreet2] = @strStreet2)
      AND (@strCity IS NULL OR t.[strCity] = @strCity)
      AND (@strProvince IS NULL OR t.[strProvince] = @strProvince)
      AND (@strPostal IS NULL OR t.[strPostal] = @strPostal)
      AND (@strFacebook IS NULL OR t.[strFacebook] = @strFacebook)
      AND (@strLinkedIn IS NULL OR t.[strLinkedIn] = @strLinkedIn)
      AND (@strSkype IS NULL OR t.[strSkype] = @strSkype)
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prVendorContacts_Search]
    @lngID bigint = NULL,
    @strName nvarchar(255) = NULL,
    @strVendName nvarchar(255) = NULL,
    @intJobTitle bigint = NULL,
    @strEmail nvarchar(255) = NULL,
    @strTel nvarchar(100) = NULL,
    @strFax nvarchar(100) = NULL,
    @strCell nvarchar(100) = NULL,
    @strStreet1 nvarchar(100) = NULL,
    @strStreet2 nvarchar(100) = NULL,
    @strCity nvarchar(100) = NULL,
    @strProvince nvarchar(100) = NULL,
    @strPostal nvarchar(100) = NULL,
    @strNotes nvarchar(max) = NULL,
    @strFacebook nvarchar(100) = NULL,
    @strLinkedIn nvarchar(100) = NULL,
    @strSkype nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strName], t.[strVendName], t.[intJobTitle], t.[strEmail], t.[strTel], t.[strFax], t.[strCell], t.[strStreet1], t.[strStreet2], t.[strCity], t.[strProvince], t.[strPostal], t.[strNotes], t.[strFacebook], t.[strLinkedIn], t.[strSkype], t.[imgPicture]
    FROM [dbo].[tblVendorContacts] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strName IS NULL OR t.[strName] = @strName)
      AND (@strVendName IS NULL OR t.[strVendName] = @strVendName)
      AND (@intJobTitle IS NULL OR t.[intJobTitle] = @intJobTitle)
      AND (@strEmail IS NULL OR t.[strEmail] = @strEmail)
      AND (@strTel IS NULL OR t.[strTel] = @strTel)
      AND (@strFax IS NULL OR t.[strFax] = @strFax)
      AND (@strCell IS NULL OR t.[strCell] = @strCell)
      AND (@strStreet1 IS NULL OR t.[strStreet1] = @strStreet1)
      AND (@strStreet2 IS NULL OR t.[strStreet2] = @strStreet2)
      AND (@strCity IS NULL OR t.[strCity] = @strCity)
      AND (@strProvince IS NULL OR t.[strProvince] = @strProvince)
      AND (@strPostal IS NULL OR t.[strPostal] = @strPostal)
      AND (@strFacebook IS NULL OR t.[strFacebook] = @strFacebook)
      AND (@strLinkedIn IS NULL OR t.[strLinkedIn] = @strLinkedIn)
      AND (@strSkype IS NULL OR t.[strSkype] = @strSkype)
    ORDER BY t.[lngID];
END
GO

CREATE PROCEDURE [dbo].[prUsers_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strUserName], t.[strName], t.[strCellNumber], t.[strEmail], t.[strPassword], t.[blnIsAdmin], t.[blnIsLockedOut], t.[blnMustChange], t.[blnCompany], t.[blnCoFileHandle], t.[blnGL], t.[blnPayables], t.[blnPayPayments], t.[blnReceivables], t.[blnRecReceipts], t.[blnInventory], t.[blnInvAdjust], t.[blnInvCount], t.[blnSMS], t.[blnBusMgr], t.[blnPOS], t.[blnProjects], t.[dteLastLogin], t.[blnCashBook], t.[blnReminders], t.[blnMarketing], t.[blnCollection], t.[blnPOSCash], t.[blnCoAdmin], t.[blnMainSum], t.[blnAcctSets], t.[blnJournal], t.[blnBankTrans], t.[blnBankRecon], t.[blnAPPurch], t.[blnAPTax], t.[blnARCredit], t.[blnARSales], t.[blnARBatch], t.[blnInvPricelists], t.[blnInvLoc], t.[blnInvCats], t.[blnInvAssbly], t.[blnInvTrans], t.[blnSMSCredits], t.[blnPOSDrop], t.[blnBulkSMS], t.[blnGLExpense], t.[blnDeposits], t.[blnInvPDT], t.[blnARPersons], t.[blnAPBatch], t.[blnAPBrowser], t.[blnARBrowser], t.[blnTemplates], t.[blnAREmail], t.[blnWHRec], t.[blnWHPick], t.[blnWHBatch], t.[uID], t.[blnFiles], t.[strLocName], t.[blnCycle], t.[blnInterest], t.[blnAPOrders], t.[blnAPReq], t.[blnAROrders], t.[blnARQuotes], t.[blnARQuSys], t.[blnWHStPick], t.[blnInvBrowser], t.[blnWHShp], t.[blnWHPrPack], t.[blnWHCont], t.[blnWHMani], t.[blnWHShBrow], t.[blnJobCost], t.[blnDept], t.[blnSubLedger], t.[blnCLetters], t.[blnTop20], t.[blnTransTab], t.[blnRecPayJournal], t.[blnARCats], t.[blnInvDiscMatrix], t.[blnARBlockDesc], t.[blnARBlockUnit], t.[blnARBlockDiscount], t.[blnAPBlockDesc], t.[blnAPBlockUnit], t.[blnAPBlockDiscount], t.[blnWHDelDriver], t.[blnWHDelVehicle], t.[blnWHDelRoute], t.[blnARCreditRequests], t.[blnBITab], t.[blnBICubeAdd], t.[blnBICubeEdit], t.[blnBICubeDelete], t.[blnBIViewAdd], t.[blnBIViewEdit], t.[blnBIViewDelete], t.[blnARSendPricelists], t.[blnInvNumConv], t.[blnInvSerialTypes], t.[blnAPCats], t.[blnARPrintPreview], t.[blnARCNChangesAllowed], t.[blnARPriceChangeAllowed], t.[blnAPDNChangesAllowed], t.[blnARInvoiceAdjAllowed], t.[blnARAllowCreditNotesAndRequestItems], t.[blnAPPaymentApprovals], t.[blnInvForecasting], t.[blnInvBarcode], t.[blnInvItemCostUpdater], t.[blnInvItemRenaming], t.[blnAPECOMSettings], t.[blnAPShowStatsOnDocs], t.[blnARShowStatsOnDocs], t.[blnGLOpenItemAlloc], t.[blnGLLR], t.[blnGLLRFin], t.[blnGLLRFinBalSheetStd], t.[blnGLLRFinBalSheetComp], t.[blnGLLRFinIncomeStd], t.[blnGLLRFinIncomeComp], t.[blnGLLRFinIncomeMulti], t.[blnGLLRFinIncomeGP], t.[blnGLLRFinIncomeMini], t.[blnGLLRFinTrialBal], t.[blnGLLRFinPerMovement], t.[blnGLLRFinMultiCompany], t.[blnGLLRTran], t.[blnGLLRTranLedger], t.[blnGLLRTranEntryType], t.[blnGLLRTranTax], t.[blnGLLRTranDocTran], t.[blnGLLRBudgets], t.[blnGLLRBudgetsAmounts], t.[blnGLLRBudgetsCompIncome], t.[blnGLLRBudgetsCompIncomeF], t.[blnGLLRBudgetsCompBalSheet], t.[blnGLLRDept], t.[blnGLLRDeptBalSheetStd], t.[blnGLLRDeptIncomeStd], t.[blnGLLRDeptIncomeComp], t.[blnGLLRDeptTrialBal], t.[blnGLLRDeptLedger], t.[blnGLLRDeptBudgetAmounts], t.[blnGLLRDeptCompIncome], t.[blnGLLRLists], t.[blnGLLRListsAccounts], t.[blnGLLRListsAccountSets], t.[blnGLLRListsJournalCodes], t.[blnGLCR], t.[blnGLCRFin], t.[blnGLCRFinIncome], t.[blnGLCRFinIncomeMulti], t.[blnGLCRTran], t.[blnGLCRTranAlloc], t.[blnGLCRTranAllocMissing], t.[blnGLCRBudget], t.[blnGLCRBudgetCompBudget], t.[blnGLCRLists], t.[blnGLCRListsProfitCenters], t.[blnAPPR], t.[blnAPPRFin], t.[blnAPPRFinVendorAged], t.[blnAPPRTran], t.[blnAPPRTranVendorPurchases], t.[blnAPPRTranPendingPurchaseOrders], t.[blnAPPRTranPendingPurchaseReq], t.[blnAPPRTranVendorTran], t.[blnAPPRLists], t.[blnAPPRListsVendors], t.[blnAPPRListsContacts], t.[blnARRR], t.[blnARRRFin], t.[blnARRRFinCustAged], t.[blnARRRFinCallSheet], t.[blnARRRFinCustStatements], t.[blnARRRFinSalesStatements], t.[blnARRRFinInvoiceGP], t.[blnARRRFinCustProfiability], t.[blnARRRFinCustSalesTargets], t.[blnARRRFinCustSalesTrends], t.[blnARRRFinSPPerf], t.[blnARRRFinSPTargets], t.[blnARRRTran], t.[blnARRRTranCustSales], t.[blnARRRTranSPSales], t.[blnARRRTranSPMissing], t.[blnARRRTranInvoiceDocs], t.[blnARRRTranCashUp], t.[blnARRRTranPendingSalesOrders], t.[blnARRRTranClosedSalesOrders], t.[blnARRRTranCredits], t.[blnARRRTranCustTran], t.[blnARRRTranOpenQuotes], t.[blnARRRLists], t.[blnARRRListsPricelist], t.[blnARRRListsCustomers], t.[blnARRRListsSalesPersons], t.[blnARRRListsContactsList], t.[blnIR], t.[blnIRFin], t.[blnIRFinInvAged], t.[blnIRFinInvValuation], t.[blnIRFinLocSum], t.[blnIRFinInvLoc], t.[blnIRFinInvBin], t.[blnIRFinQuantity], t.[blnIRFinQuantityLoc], t.[blnIRFinInvSalesTargets], t.[blnIRTran], t.[blnIRTranInvSales], t.[blnIRTranInvTran], t.[blnIRTranInvLedger], t.[blnIRTranInvLedgerLoc], t.[blnIRTranNegInvCorrections], t.[blnIRTranPricelistChangeLog], t.[blnIRTranSegInvMovement], t.[blnIRTranSegInvSales], t.[blnIRTranSerializedItemTracking], t.[blnIRLists], t.[blnIRListsPricing], t.[blnIRListsInventory], t.[blnIRListsStockCountSheets], t.[blnIRListsAdjustments], t.[blnWR], t.[blnWROrders], t.[blnWROrdersPendingPurchaseOrders], t.[blnWROrdersPendingSalesOrders], t.[blnPOSR], t.[blnPOSRFin], t.[blnPOSRFinDrawerClosing], t.[blnPOSRFinCashierVariance], t.[blnPOSRLists], t.[blnPOSRListsCashDrawers], t.[blnBR], t.[blnBRProj], t.[blnBRProjTender], t.[blnBRProjAlloc], t.[blnBRProjMissingAllow], t.[blnBRProjSalesMatrix], t.[blnBRProjPurchMatrix], t.[blnBRProjCombinedMatrix], t.[blnBRProjActvsBudget], t.[blnBRAdmin], t.[blnBRAdminHistory], t.[blnSMSRLog], t.[blnGLJournalReports], t.[blnGLTransactionReports], t.[blnAPPaymentsReports], t.[blnAPTransactionsReports], t.[blnARReceiptsReports], t.[blnARTransactionsReports], t.[blnISalesReports], t.[blnITransactionsReports], t.[blnSMSR], t.[blnFHQCanApprove], t.[blnFHQCreatePurchaseOrder], t.[blnARViewMarginPercentage], t.[blnAPPendingPayApprovals], t.[blnGLLRTranCashBook], t.[blnAPPRTranVendAccrual], t.[blnIRListsItemWhereUsed], t.[blnIRTranBillOfMaterials], t.[blnAPBulkRFQ], t.[blnInvProdSchedule], t.[blnIRListsProductionSchedule], t.[blnAPPRTranBulkRFQ], t.[blnRecReceiptsReversal], t.[blnARRRTranSalesSummary], t.[blnDashMain], t.[blnDashAR], t.[blnARChangeCustOnSO], t.[blnARChangeCustOnSQ], t.[blnAPOrdersRemove], t.[blnAPReqRemove], t.[blnAROrdersRemove], t.[blnARQuotesRemove], t.[blnARCreditRequestsRemove], t.[blnAPBlockTax], t.[blnARBlockTax], t.[blnAPBulkRFQRemove], t.[blnARQuSysRemove], t.[blnWHStPickRemove], t.[blnWHRecRemove], t.[blnWHShpRemove], t.[blnWHContRemove], t.[blnARMatrixType], t.[blnARMatrixTypeEdit], t.[blnARMatrixTypeRemove], t.[blnIRTranInvEfficiency], t.[blnInvLotNumExpiryDates], t.[blnARRRTranMatrixTypeChangeLog], t.[blnInvBulkLabelPrinting], t.[bitInvVoucher], t.[blnInvShowItemCost], t.[bitInvWebstoreSync], t.[strSalesName], t.[intARDept], t.[intAPDept], t.[bitARVoucerReprint], t.[blnARChangeDocInfo], t.[blnAPChangeDocInfo], t.[blnFADepreciateAsset], t.[blnFAAssets], t.[blnFAAssetTypes], t.[blnFADepreciationMethods], t.[blnFACostTypes], t.[blnFADisposalMethods], t.[blnFAR], t.[blnFARSummary], t.[blnFARAssetListing], t.[blnFARDisposals], t.[blnFARDepreciationListing], t.[blnFARAssetPurchases], t.[blnFARAssetEfficiency], t.[blnIRListsInvIntReq], t.[blnFAAssetsDisposal], t.[blnFAAssetsLocations], t.[blnFARAssetRegister], t.[blnDashAP], t.[blnDashInventory], t.[blnDashWarehouse], t.[blnDashBusiness]
    FROM [dbo].[tblUsers] t
    ORDER BY t.[strUserName];
END
GO

CREATE PROCEDURE [dbo].[prCustomers_Select]
    @strCustName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCustName], t.[strStreet1], t.[strStreet2], t.[strCity], t.[strProvince], t.[strPostal], t.[strPhone], t.[strCellPhone], t.[strFax], t.[strEmail], t.[strVAT], t.[strCK], t.[decBalDue], t.[decYTDPurch], t.[decOpenOrders], t.[intDelMethod], t.[bitCreditCtrl], t.[decCreditLimit], t.[bitCreditHold], t.[bitInactive], t.[dteUpdated], t.[strContact], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[strTaxCode], t.[dteSince], t.[strNotes], t.[strPricelist], t.[uID], t.[decIntRate], t.[strCustDesc], t.[strCountry], t.[strTerm], t.[intDept], t.[strCurrency], t.[decBalDueF], t.[decYTDPurchF], t.[decOpenOrdersF], t.[strField7], t.[strField8], t.[strField9], t.[strField10], t.[strField11], t.[strField12], t.[strEmailInv], t.[strEmailStat], t.[strCustCategory], t.[strCountryCode], t.[strTenderType], t.[decTradeDiscPerc], t.[decCreditLimitOverride], t.[dteCreditLimitExpiryDate], t.[intPartialBackorders], t.[bitWithholdTax], t.[strWithholdTaxCode], t.[strINVFormDocName], t.[strORDFormDocName], t.[bitMatrixType], t.[strMatrixType], t.[strParentCust], t.[strValueBased], t.[bitInvWorkflowNew], t.[bitInvWorkflowDA], t.[bitInvWorkflowSO], t.[strWebsite], t.[strRSTTerminalSync], t.[strContact2], t.[strSuburb], t.[strEmailOso], t.[intNAPrintMethod], t.[strDelMethodCode]
    FROM [dbo].[tblCustomers] t
    WHERE t.[strCustName] = @strCustName
    ORDER BY t.[strCustName];
END
GO

CREATE PROCEDURE [dbo].[prCustomers_Search]
    @strUserName nvarchar(255) = NULL,
    @blnBPToolsMode bit = NULL,
    @strCustName nvarchar(255) = NULL,
    @strStreet1 nvarchar(100) = NULL,
    @strStreet2 nvarchar(100) = NULL,
    @strCity nvarchar(100) = NULL,
    @strProvince nvarchar(100) = NULL,
    @strPostal nvarchar(100) = NULL,
    @strPhone nvarchar(100) = NULL,
    @strCellPhone nvarchar(100) = NULL,
    @strFax nvarchar(100) = NULL,
    @strEmail nvarchar(255) = NULL,
    @strVAT nvarchar(100) = NULL,
    @strCK nvarchar(100) = NULL,
    @decBalDue decimal(19,4) = NULL,
    @decYTDPurch decimal(19,4) = NULL,
    @decOpenOrders decimal(19,4) = NULL,
    @intDelMethod int = NULL,
    @bitCreditCtrl bit = NULL,
    @decCreditLimit decimal(19,4) = NULL,
    @bitCreditHold bit = NULL,
    @bitInactive bit = NULL,
    @strContact nvarchar(100) = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @strTaxCode nvarchar(100) = NULL,
    @strNotes nvarchar(max) = NULL,
    @strPricelist nvarchar(100) = NULL,
    @decIntRate decimal(19,4) = NULL,
    @strCustDesc nvarchar(255) = NULL,
    @strCountry nvarchar(100) = NULL,
    @strTerm nvarchar(100) = NULL,
    @intDept int = NULL,
    @strCurrency nvarchar(10) = NULL,
    @decBalDueF decimal(19,4) = NULL,
    @decYTDPurchF decimal(19,4) = NULL,
    @decOpenOrdersF decimal(19,4) = NULL,
    @strField7 nvarchar(100) = NULL,
    @strField8 nvarchar(100) = NULL,
    @strField9 nvarchar(100) = NULL,
    @strField10 nvarchar(100) = NULL,
    @strField11 nvarchar(100) = NULL,
    @strField12 nvarchar(100) = NULL,
    @strEmailInv nvarchar(255) = NULL,
    @strEmailStat nvarchar(255) = NULL,
    @strCustCategory nvarchar(100) = NULL,
    @strCountryCode nvarchar(100) = NULL,
    @strTenderType nvarchar(100) = NULL,
    @decTradeDiscPerc decimal(19,4) = NULL,
    @decCreditLimitOverride decimal(19,4) = NULL,
    @intPartialBackorders int = NULL,
    @bitWithholdTax bit = NULL,
    @strWithholdTaxCode nvarchar(100) = NULL,
    @strINVFormDocName nvarchar(255) = NULL,
    @strORDFormDocName nvarchar(255) = NULL,
    @bitMatrixType bit = NULL,
    @strMatrixType nvarchar(100) = NULL,
    @strParentCust nvarchar(100) = NULL,
    @strValueBased nvarchar(100) = NULL,
    @bitInvWorkflowNew bit = NULL,
    @bitInvWorkflowDA bit = NULL,
    @bitInvWorkflowSO bit = NULL,
    @strWebsite nvarchar(100) = NULL,
    @strRSTTerminalSync nvarchar(100) = NULL,
    @strContact2 nvarchar(100) = NULL,
    @strSuburb nvarchar(100) = NULL,
    @strEmailOso nvarchar(255) = NULL,
    @intNAPrintMethod int = NULL,
    @strDelMethodCode nvarchar(100) = NULL,
    @dteUpdated datetime = NULL,
    @dteSince datetime = NULL,
    @uID uniqueidentifier = NULL,
    @dteCreditLimitExpiryDate datetime = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCustName], t.[strStreet1], t.[strStreet2], t.[strCity], t.[strProvince], t.[strPostal], t.[strPhone], t.[strCellPhone], t.[strFax], t.[strEmail], t.[strVAT], t.[strCK], t.[decBalDue], t.[decYTDPurch], t.[decOpenOrders], t.[intDelMethod], t.[bitCreditCtrl], t.[decCreditLimit], t.[bitCreditHold], t.[bitInactive], t.[dteUpdated], t.[strContact], t.[strField1], t.[strField2], t.[strField3], t.[strField4], t.[strField5], t.[strField6], t.[strTaxCode], t.[dteSince], t.[strNotes], t.[strPricelist], t.[uID], t.[decIntRate], t.[strCustDesc], t.[strCountry], t.[strTerm], t.[intDept], t.[strCurrency], t.[decBalDueF], t.[decYTDPurchF], t.[decOpenOrdersF], t.[strField7], t.[strField8], t.[strField9], t.[strField10], t.[strField11], t.[strField12], t.[strEmailInv], t.[strEmailStat], t.[strCustCategory], t.[strCountryCode], t.[strTenderType], t.[decTradeDiscPerc], t.[decCreditLimitOverride], t.[dteCreditLimitExpiryDate], t.[intPartialBackorders], t.[bitWithholdTax], t.[strWithholdTaxCode], t.[strINVFormDocName], t.[strORDFormDocName], t.[bitMatrixType], t.[strMatrixType], t.[strParentCust], t.[strValueBased], t.[bitInvWorkflowNew], t.[bitInvWorkflowDA], t.[bitInvWorkflowSO], t.[strWebsite], t.[strRSTTerminalSync], t.[strContact2], t.[strSuburb], t.[strEmailOso], t.[intNAPrintMethod], t.[strDelMethodCode]
    FROM [dbo].[tblCustomers] t
    WHERE (@strCustName IS NULL OR t.[strCustName] = @strCustName)
      AND (@strStreet1 IS NULL OR t.[strStreet1] = @strStreet1)
      AND (@strStreet2 IS NULL OR t.[strStreet2] = @strStreet2)
      AND (@strCity IS NULL OR t.[strCity] = @strCity)
      AND (@strProvince IS NULL OR t.[strProvince] = @strProvince)
      AND (@strPostal IS NULL OR t.[strPostal] = @strPostal)
      AND (@strPhone IS NULL OR t.[strPhone] = @strPhone)
      AND (@strCellPhone IS NULL OR t.[strCellPhone] = @strCellPhone)
      AND (@strFax IS NULL OR t.[strFax] = @strFax)
      AND (@strEmail IS NULL OR t.[strEmail] = @strEmail)
      AND (@strVAT IS NULL OR t.[strVAT] = @strVAT)
      AND (@strCK IS NULL OR t.[strCK] = @strCK)
      AND (@decBalDue IS NULL OR t.[decBalDue] = @decBalDue)
      AND (@decYTDPurch IS NULL OR t.[decYTDPurch] = @decYTDPurch)
      AND (@decOpenOrders IS NULL OR t.[decOpenOrders] = @decOpenOrders)
      AND (@intDelMethod IS NULL OR t.[intDelMethod] = @intDelMethod)
      AND (@bitCreditCtrl IS NULL OR t.[bitCreditCtrl] = @bitCreditCtrl)
      AND (@decCreditLimit IS NULL OR t.[decCreditLimit] = @decCreditLimit)
      AND (@bitCreditHold IS NULL OR t.[bitCreditHold] = @bitCreditHold)
      AND (@bitInactive IS NULL OR t.[bitInactive] = @bitInactive)
      AND (@strContact IS NULL OR t.[strContact] = @strContact)
      AND (@strField1 IS NULL OR t.[strField1] = @strField1)
      AND (@strField2 IS NULL OR t.[strField2] = @strField2)
      AND (@strField3 IS NULL OR t.[strField3] = @strField3)
      AND (@strField4 IS NULL OR t.[strField4] = @strField4)
      AND (@strField5 IS NULL OR t.[strField5] = @strField5)
      AND (@strField6 IS NULL OR t.[strField6] = @strField6)
      AND (@strTaxCode IS NULL OR t.[strTaxCode] = @strTaxCode)
      AND (@strPricelist IS NULL OR t.[strPricelist] = @strPricelist)
      AND (@decIntRate IS NULL OR t.[decIntRate] = @decIntRate)
      AND (@strCustDesc IS NULL OR t.[strCustDesc] = @strCustDesc)
      AND (@strCountry IS NULL OR t.[strCountry] = @strCountry)
      AND (@strTerm IS NULL OR t.[strTerm] = @strTerm)
      AND (@intDept IS NULL OR t.[intDept] = @intDept)
      AND (@strCurrency IS NULL OR t.[strCurrency] = @strCurrency)
      AND (@decBalDueF IS NULL OR t.[decBalDueF] = @decBalDueF)
      AND (@decYTDPurchF IS NULL OR t.[decYTDPurchF] = @decYTDPurchF)
      AND (@decOpenOrdersF IS NULL OR t.[decOpenOrdersF] = @decOpenOrdersF)
      AND (@strField7 IS NULL OR t.[strField7] = @strField7)
      AND (@strField8 IS NULL OR t.[strField8] = @strField8)
      AND (@strField9 IS NULL OR t.[strField9] = @strField9)
      AND (@strField10 IS NULL OR t.[strField10] = @strField10)
      AND (@strField11 IS NULL OR t.[strField11] = @strField11)
      AND (@strField12 IS NULL OR t.[strField12] = @strField12)
      AND (@strEmailInv IS NULL OR t.[strEmailInv] = @strEmailInv)
      AND (@strEmailStat IS NULL OR t.[strEmailStat] = @strEmailStat)
      AND (@strCustCategory IS NULL OR t.[strCustCategory] = @strCustCategory)
      AND (@strCountryCode IS NULL OR t.[strCountryCode] = @strCountryCode)
      AND (@strTenderType IS NULL OR t.[strTenderType] = @strTenderType)
      AND (@decTradeDiscPerc IS NULL OR t.[decTradeDiscPerc] = @decTradeDiscPerc)
      AND (@decCreditLimitOverride IS NULL OR t.[decCreditLimitOverride] = @decCreditLimitOverride)
      AND (@intPartialBackorders IS NULL OR t.[intPartialBackorders] = @intPartialBackorders)
      AND (@bitWithholdTax IS NULL OR t.[bitWithholdTax] = @bitWithholdTax)
      AND (@strWithholdTaxCode IS NULL OR t.[strWithholdTaxCode] = @strWithholdTaxCode)
      AND (@strINVFormDocName IS NULL OR t.[strINVFormDocName] = @strINVFormDocName)
      AND (@strORDFormDocName IS NULL OR t.[strORDFormDocName] = @strORDFormDocName)
      AND (@bitMatrixType IS NULL OR t.[bitMatrixType] = @bitMatrixType)
      AND (@strMatrixType IS NULL OR t.[strMatrixType] = @strMatrixType)
      AND (@strParentCust IS NULL OR t.[strParentCust] = @strParentCust)
      AND (@strValueBased IS NULL OR t.[strValueBased] = @strValueBased)
      AND (@bitInvWorkflowNew IS NULL OR t.[bitInvWorkflowNew] = @bitInvWorkflowNew)
      AND (@bitInvWorkflowDA IS NULL OR t.[bitInvWorkflowDA] = @bitInvWorkflowDA)
      AND (@bitInvWorkflowSO IS NULL OR t.[bitInvWorkflowSO] = @bitInvWorkflowSO)
      AND (@strWebsite IS NULL OR t.[strWebsite] = @strWebsite)
      AND (@strRSTTerminalSync IS NULL OR t.[strRSTTerminalSync] = @strRSTTerminalSync)
      AND (@strContact2 IS NULL OR t.[strContact2] = @strContact2)
      AND (@strSuburb IS NULL OR t.[strSuburb] = @strSuburb)
      AND (@strEmailOso IS NULL OR t.[strEmailOso] = @strEmailOso)
      AND (@intNAPrintMethod IS NULL OR t.[intNAPrintMethod] = @intNAPrintMethod)
      AND (@strDelMethodCode IS NULL OR t.[strDelMethodCode] = @strDelMethodCode)
      AND (@dteUpdated IS NULL OR t.[dteUpdated] = @dteUpdated)
      AND (@dteSince IS NULL OR t.[dteSince] = @dteSince)
      AND (@uID IS NULL OR t.[uID] = @uID)
      AND (@dteCreditLimitExpiryDate IS NULL OR t.[dteCreditLimitExpiryDate] = @dteCreditLimitExpiryDate)
      AND (@blnBPToolsMode = 1
           OR NOT EXISTS (SELECT 1 FROM [dbo].[tblCustomerCatSec] s WHERE s.[strCustCategory] = t.[strCustCategory])
           OR EXISTS (SELECT 1 FROM [dbo].[tblCustomerCatSec] s WHERE s.[strCustCategory] = t.[strCustCategory] AND s.[strUserName] = @strUserName))
    ORDER BY t.[strCustName];
END
GO

CREATE PROCEDURE [dbo].[prInvAsmDocDTBin_Save]
    @SQlngId bigint = NULL,
    @strAsmDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblInvAsmDocDTBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblInvAsmDocDTBin] SET [strAsmDocID] = @strAsmDocID, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblInvAsmDocDTBin] ([strAsmDocID], [intLineNo], [lngBinId], [decQty])
        VALUES (@strAsmDocID, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prInvAsmDocDTBin_List]
    @SQstrDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strAsmDocID], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblInvAsmDocDTBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strAsmDocID] = @SQstrDocID AND (@SQintLineNo IS NULL OR d.[intLineNo] = @SQintLineNo)
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prInvAsmDocDTBin_Delete]
    @SQstrAsmDocID nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblInvAsmDocDTBin] WHERE [strAsmDocID] = @SQstrAsmDocID;
END
GO

CREATE PROCEDURE [dbo].[prInvIssReqDocDTBin_Save]
    @SQlngId bigint = NULL,
    @SQstrInvIssReqDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblInvIssReqDocDTBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblInvIssReqDocDTBin] SET [strInvIssReqDocID] = @SQstrInvIssReqDocID, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblInvIssReqDocDTBin] ([strInvIssReqDocID], [intLineNo], [lngBinId], [decQty])
        VALUES (@SQstrInvIssReqDocID, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prInvIssReqDTBin_List]
    @SQstrInvIssReqDocID nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strInvIssReqDocID], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblInvIssReqDocDTBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strInvIssReqDocID] = @SQstrInvIssReqDocID
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prInvRepackDocDTBin_Save]
    @SQlngId bigint = NULL,
    @SQstrRepackDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblInvRepackDocDTBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblInvRepackDocDTBin] SET [strRepackDocID] = @SQstrRepackDocID, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblInvRepackDocDTBin] ([strRepackDocID], [intLineNo], [lngBinId], [decQty])
        VALUES (@SQstrRepackDocID, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prInvRepackDocDTBin_Delete]
    @SQstrRepackDocID nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblInvRepackDocDTBin] WHERE [strRepackDocID] = @SQstrRepackDocID;
END
GO

CREATE PROCEDURE [dbo].[prInvoiceDocBin_Save]
    @SQlngId bigint = NULL,
    @SQstrInvDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblInvoiceDocDTBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblInvoiceDocDTBin] SET [strInvDocID] = @SQstrInvDocID, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblInvoiceDocDTBin] ([strInvDocID], [intLineNo], [lngBinId], [decQty])
        VALUES (@SQstrInvDocID, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prInvoiceDocDTBin_List]
    @SQstrDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strInvDocID], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblInvoiceDocDTBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strInvDocID] = @SQstrDocID AND (@SQintLineNo IS NULL OR d.[intLineNo] = @SQintLineNo)
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prInvoiceDocPDTBin_List]
    @SQstrInvPDocID nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strInvPDocID], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblInvoiceDocPDTBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strInvPDocID] = @SQstrInvPDocID
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prManCloseJobBin_Save]
    @SQlngId bigint = NULL,
    @SQstrOrdPGDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblManCloseJobBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblManCloseJobBin] SET [strInvDocId] = @SQstrOrdPGDocID, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblManCloseJobBin] ([strInvDocId], [intLineNo], [lngBinId], [decQty])
        VALUES (@SQstrOrdPGDocID, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prManCloseJobBin_List]
    @SQstrInvDocId nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strInvDocId], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblManCloseJobBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strInvDocId] = @SQstrInvDocId
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prManWIPCompInvBin_Save]
    @SQlngId bigint = NULL,
    @strWIPDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblManWIPCompInvBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblManWIPCompInvBin] SET [strWIPDocId] = @strWIPDocID, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblManWIPCompInvBin] ([strWIPDocId], [intLineNo], [lngBinId], [decQty])
        VALUES (@strWIPDocID, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prManWIPBin_List]
    @SQstrInvDocId nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strWIPDocId], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblManWIPCompInvBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strWIPDocId] = @SQstrInvDocId
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prOrderDocDADTBin_Save]
    @SQlngId bigint = NULL,
    @SQstrOrdDADocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblOrderDocDADTBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblOrderDocDADTBin] SET [strOrdDADocID] = @SQstrOrdDADocID, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblOrderDocDADTBin] ([strOrdDADocID], [intLineNo], [lngBinId], [decQty])
        VALUES (@SQstrOrdDADocID, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prOrderDocDADTBin_List]
    @SQstrOrdDADocID nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strOrdDADocID], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblOrderDocDADTBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strOrdDADocID] = @SQstrOrdDADocID
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prOrderDocPGDTBin_Save]
    @SQlngId bigint = NULL,
    @SQstrOrdPGDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblOrderDocPGDTBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblOrderDocPGDTBin] SET [strOrdPGDocID] = @SQstrOrdPGDocID, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblOrderDocPGDTBin] ([strOrdPGDocID], [intLineNo], [lngBinId], [decQty])
        VALUES (@SQstrOrdPGDocID, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prOrderDocPGDTBin_List]
    @SQstrOrdPGDocID nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strOrdPGDocID], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblOrderDocPGDTBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strOrdPGDocID] = @SQstrOrdPGDocID
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prPickTicketsDTBin_Save]
    @SQlngId bigint = NULL,
    @SQstrPkTkDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL,
    @SQbitPickingBin bit = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblPickTicketsDTBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblPickTicketsDTBin] SET [strPkTkDocID] = @SQstrPkTkDocID, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0), [bitPickingBin] = ISNULL(@SQbitPickingBin, [bitPickingBin])
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblPickTicketsDTBin] ([strPkTkDocID], [intLineNo], [lngBinId], [decQty], [bitPickingBin])
        VALUES (@SQstrPkTkDocID, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0), ISNULL(@SQbitPickingBin, 0));
END
GO

CREATE PROCEDURE [dbo].[prPickTicketsDTBin_List]
    @SQstrPkTkDocID nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strPkTkDocID], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty], ISNULL(d.[bitPickingBin], 0) AS [bitPickingBin]
    FROM [dbo].[tblPickTicketsDTBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strPkTkDocID] = @SQstrPkTkDocID
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prPickTicketsDTBin_Delete]
    @SQstrPkTkDocID nvarchar(100) = NULL
AS
BEGIN
    DELETE FROM [dbo].[tblPickTicketsDTBin] WHERE [strPkTkDocID] = @SQstrPkTkDocID;
END
GO

CREATE PROCEDURE [dbo].[prPurchaseREDTBin_Save]
    @SQlngId bigint = NULL,
    @SQstrREName nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblPurchaseREDTBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblPurchaseREDTBin] SET [strREName] = @SQstrREName, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblPurchaseREDTBin] ([strREName], [intLineNo], [lngBinId], [decQty])
        VALUES (@SQstrREName, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prPurchaseREDTBin_List]
    @SQstrDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strREName], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblPurchaseREDTBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strREName] = @SQstrDocID AND (@SQintLineNo IS NULL OR d.[intLineNo] = @SQintLineNo)
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prSalesREDTBin_Save]
    @SQlngId bigint = NULL,
    @SQstrREName nvarchar(100) = NULL,
    @SQintLineNo int = NULL,
    @SQlngBinId bigint = NULL,
    @SQdecQty decimal(19,4) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblSalesREDTBin] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblSalesREDTBin] SET [strREName] = @SQstrREName, [intLineNo] = @SQintLineNo, [lngBinId] = @SQlngBinId, [decQty] = ISNULL(@SQdecQty, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblSalesREDTBin] ([strREName], [intLineNo], [lngBinId], [decQty])
        VALUES (@SQstrREName, @SQintLineNo, @SQlngBinId, ISNULL(@SQdecQty, 0));
END
GO

CREATE PROCEDURE [dbo].[prSalesREDTBin_List]
    @SQstrDocID nvarchar(100) = NULL,
    @SQintLineNo int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngId], d.[strREName], d.[intLineNo], d.[lngBinId], b.[strBinCode], ISNULL(d.[decQty], 0) AS [decQty]
    FROM [dbo].[tblSalesREDTBin] d LEFT JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = d.[lngBinId]
    WHERE d.[strREName] = @SQstrDocID AND (@SQintLineNo IS NULL OR d.[intLineNo] = @SQintLineNo)
    ORDER BY d.[intLineNo], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prGLSegmentSetup_All]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [intSegmentSetupId], [intSegmentId], [strCode], [strDescription], ISNULL([bitIsPrimary], 0) AS [bitIsPrimary], [intAccType], [intAccClass], [intGroupCode] FROM [dbo].[tblGLSegmentSetup] ORDER BY [intSegmentId], [strCode];
END
GO

CREATE PROCEDURE [dbo].[prGLSegmentSetup_SelectAll_WHSegmentId]
    @SQintSegmentId int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [intSegmentSetupId], [intSegmentId], [strCode], [strDescription], ISNULL([bitIsPrimary], 0) AS [bitIsPrimary], [intAccType], [intAccClass], [intGroupCode] FROM [dbo].[tblGLSegmentSetup] WHERE [intSegmentId] = @SQintSegmentId ORDER BY [strCode];
END
GO

CREATE PROCEDURE [dbo].[DeletetblGLSegmentSetup]
    @intSegmentId int
AS
BEGIN
    DELETE FROM [dbo].[tblGLSegmentSetup] WHERE [intSegmentId] = @intSegmentId;
END
GO

-- A location's bins go with the location, and the items' rows for those bins with them.
CREATE PROCEDURE [dbo].[prInvLocationBin_DeleteByLocation]
    @SQstrLocName nvarchar(255)
AS
BEGIN
    DELETE FROM [dbo].[tblInvExtBin] WHERE [strLocName] = @SQstrLocName;
    DELETE FROM [dbo].[tblInvLocBinSec] WHERE [strLocName] = @SQstrLocName;
    DELETE FROM [dbo].[tblInvLocBin] WHERE [strLocName] = @SQstrLocName;
END
GO

CREATE PROCEDURE [dbo].[prtblContractType_Save]
    @SQlngId bigint = NULL,
    @SQstrContractType nvarchar(100) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblContractType] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblContractType] SET [strContractType] = @SQstrContractType WHERE [lngId] = @SQlngId;
    ELSE
        INSERT INTO [dbo].[tblContractType] ([strContractType]) VALUES (@SQstrContractType);
END
GO

CREATE PROCEDURE [dbo].[prtblContractType_Delete]
    @SQlngId bigint
AS
BEGIN
    DELETE FROM [dbo].[tblContractType] WHERE [lngId] = @SQlngId;
END
GO

CREATE PROCEDURE [dbo].[prOptContractType_List]
    @SQstrSearchText nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [lngId], [strContractType] FROM [dbo].[tblContractType]
    WHERE @SQstrSearchText IS NULL OR @SQstrSearchText = '' OR [strContractType] LIKE '%' + @SQstrSearchText + '%'
    ORDER BY [strContractType];
END
GO

CREATE PROCEDURE [dbo].[prContractBillType_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [lngID], [strContBillType], [strContBillTypeDesc], ISNULL([bitInactive], 0) AS [bitInactive], [intChargeonFreq], [intChargeonFreqType], [intChargeonDay], [dteSystemDate], [dteActivateFrom], [dteTerminateOn], ISNULL([bitChargeImmediate], 0) AS [bitChargeImmediate], ISNULL([bitLimitOccourance], 0) AS [bitLimitOccourance], [intLimitOccouranceTimes] FROM [dbo].[tblContractBillTypes] ORDER BY [strContBillType];
END
GO

CREATE PROCEDURE [dbo].[prContractTypes_Search]
    @lngID bigint = NULL,
    @strContBillType nvarchar(100) = NULL,
    @strContBillTypeDesc nvarchar(255) = NULL,
    @bitInactive bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [lngID], [strContBillType], [strContBillTypeDesc], ISNULL([bitInactive], 0) AS [bitInactive], [intChargeonFreq], [intChargeonFreqType], [intChargeonDay], [dteSystemDate], [dteActivateFrom], [dteTerminateOn], ISNULL([bitChargeImmediate], 0) AS [bitChargeImmediate], ISNULL([bitLimitOccourance], 0) AS [bitLimitOccourance], [intLimitOccouranceTimes] FROM [dbo].[tblContractBillTypes]
    WHERE (@lngID IS NULL OR [lngID] = @lngID)
      AND (@strContBillType IS NULL OR [strContBillType] = @strContBillType)
      AND (@strContBillTypeDesc IS NULL OR [strContBillTypeDesc] LIKE '%' + @strContBillTypeDesc + '%')
      AND (@bitInactive IS NULL OR ISNULL([bitInactive], 0) = @bitInactive)
    ORDER BY [strContBillType];
END
GO

CREATE PROCEDURE [dbo].[prNonDisposedAssetsDepreciationHistory_Search]
    @lngID bigint = NULL,
    @strAssetCode nvarchar(100) = NULL,
    @dteDepreciationDate datetime = NULL,
    @decOtherValue1 decimal(19,4) = NULL,
    @decOtherValue2 decimal(19,4) = NULL,
    @decOtherValue3 decimal(19,4) = NULL,
    @decOtherValue4 decimal(19,4) = NULL,
    @decOtherValue5 decimal(19,4) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[lngID], t.[strAssetCode], t.[dteDepreciationDate], t.[decOtherValue1], t.[decOtherValue2], t.[decOtherValue3], t.[decOtherValue4], t.[decOtherValue5]
    FROM [dbo].[tblDepreciationHistory] t
    WHERE (@lngID IS NULL OR t.[lngID] = @lngID)
      AND (@strAssetCode IS NULL OR t.[strAssetCode] = @strAssetCode)
      AND (@dteDepreciationDate IS NULL OR t.[dteDepreciationDate] = @dteDepreciationDate)
      AND (@decOtherValue1 IS NULL OR t.[decOtherValue1] = @decOtherValue1)
      AND (@decOtherValue2 IS NULL OR t.[decOtherValue2] = @decOtherValue2)
      AND (@decOtherValue3 IS NULL OR t.[decOtherValue3] = @decOtherValue3)
      AND (@decOtherValue4 IS NULL OR t.[decOtherValue4] = @decOtherValue4)
      AND (@decOtherValue5 IS NULL OR t.[decOtherValue5] = @decOtherValue5)
      AND NOT EXISTS (SELECT 1 FROM [dbo].[tblAssets] a WHERE a.[strAssetCode] = t.[strAssetCode] AND a.[dteDisposalDate] IS NOT NULL)
    ORDER BY t.[lngID];
END
GO

-- The report forms' set-up: last journal dates (this year, last year, history), history years,
-- currencies, one history year's dates, a currency's latest rate, the report labels.
CREATE PROCEDURE [dbo].[SPRptBusinessLogicOnLoaded_1]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT (SELECT MAX([dteJournalDate]) FROM [dbo].[tblJournal]) AS [dteMaxJourDate],
           (SELECT MAX([dteJournalDate]) FROM [dbo].[tblJournalLY]) AS [dteMaxJourDateLY],
           (SELECT MAX([dteJournalDate]) FROM [dbo].[tblJournalHist]) AS [dteMaxJourDateHist];
END
GO

CREATE PROCEDURE [dbo].[SPRptBusinessLogicOnLoaded_2]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [intFiscalYr] FROM [dbo].[tblAcctHist] ORDER BY [intFiscalYr] DESC;
END
GO

CREATE PROCEDURE [dbo].[SPRptBusinessLoadCurrencies_6]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strCurrency], [strCurrName], [bitHome] FROM [dbo].[tblCurrency] ORDER BY [strCurrName];
END
GO

CREATE PROCEDURE [dbo].[SPRptBusinessLogicHistoryYear_4]
    @SQintFiscalYr int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [uidYearID], [dteYearStart], [dteYearEnd] FROM [dbo].[tblAcctHist] WHERE [intFiscalYr] = @SQintFiscalYr;
END
GO

CREATE PROCEDURE [dbo].[SPRptBusinessLogicCurrency_5]
    @SQCurrCode nvarchar(10)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP 1 [decRate] FROM [dbo].[tblCurrencyExc] WHERE [strCurrency] = @SQCurrCode ORDER BY [dteDate] DESC;
END
GO

CREATE PROCEDURE [dbo].[SPRptFetchNamingConvention]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strRptProfitLossAfterTaxLabel] AS [strRptProfitAfterTaxLabel], [strRptProfitLossBeforeTaxLabel] AS [strRptProfitBeforeTaxLabel],
           [strRptGrossProfitLabel], [strRptOperatingProfitLabel]
    FROM [dbo].[tblCoOptsN];
END
GO

CREATE PROCEDURE [dbo].[prUsers_Search]
    @SQstrSearchText nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strUserName], [strName] FROM [dbo].[tblUsers]
    WHERE @SQstrSearchText IS NULL OR @SQstrSearchText = '' OR [strUserName] LIKE '%' + @SQstrSearchText + '%' OR [strName] LIKE '%' + @SQstrSearchText + '%'
    ORDER BY [strUserName];
END
GO

CREATE PROCEDURE [dbo].[prInvLocationBin_Search]
    @SQstrLocationName nvarchar(100) = NULL,
    @SQBinCode nvarchar(100) = NULL,
    @SQSearchText nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [lngId], [strLocName], [strBinCode], [strDescription], [decCapacity], [strCapacityUnit],
        ISNULL([bitPickingBin], 0) AS [bitPickingBin], ISNULL([bitReceivingBin], 0) AS [bitReceivingBin], ISNULL([bitProductionBin], 0) AS [bitProductionBin],
        ISNULL([bitStockingBin], 0) AS [bitStockingBin], ISNULL([bitInactive], 0) AS [bitInactive]
    FROM [dbo].[tblInvLocBin]
    WHERE (@SQstrLocationName IS NULL OR @SQstrLocationName = '' OR [strLocName] = @SQstrLocationName)
      AND (@SQBinCode IS NULL OR @SQBinCode = '' OR [strBinCode] = @SQBinCode)
      AND (@SQSearchText IS NULL OR @SQSearchText = '' OR [strBinCode] LIKE '%' + @SQSearchText + '%' OR [strDescription] LIKE '%' + @SQSearchText + '%')
    ORDER BY [strLocName], [strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prInvBin_Search]
    @SQstrLocationName nvarchar(100) = NULL,
    @SQBinCode nvarchar(100) = NULL,
    @SQstrPartNumber nvarchar(50) = NULL,
    @SQUserName nvarchar(100) = NULL,
    @SQSearchText nvarchar(255) = NULL,
    @SQbitDefault bit = NULL,
    @SQbitAllowed bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT e.[strPartNumber], e.[strLocName], e.[lngBinId], b.[strBinCode], b.[strDescription],
        ISNULL(e.[decAvail], 0) AS [decAvail], ISNULL(e.[decAlloc], 0) AS [decAlloc], ISNULL(e.[decOnHand], 0) AS [decOnHand], ISNULL(e.[decMaximumQty], 0) AS [decMaximumQty],
        ISNULL(e.[bitAllowed], 0) AS [bitAllowed], ISNULL(e.[bitDefault], 0) AS [bitDefault],
        CAST(CASE WHEN NOT EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode])
                    OR EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode] AND s.[strUserName] = @SQUserName)
                  THEN 1 ELSE 0 END AS bit) AS [IsAllowEditing],
        ISNULL(i.[intType], 0) AS [intItemType], ISNULL(b.[bitPickingBin], 0) AS [IsPickingBin], ISNULL(b.[bitStockingBin], 0) AS [bitStockingBin]
    FROM [dbo].[tblInvExtBin] e
    INNER JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = e.[lngBinId]
    LEFT JOIN [dbo].[tblInv] i ON i.[strPartNumber] = e.[strPartNumber]
    WHERE (@SQstrLocationName IS NULL OR @SQstrLocationName = '' OR e.[strLocName] = @SQstrLocationName)
      AND (@SQBinCode IS NULL OR @SQBinCode = '' OR b.[strBinCode] = @SQBinCode)
      AND (@SQstrPartNumber IS NULL OR @SQstrPartNumber = '' OR e.[strPartNumber] = @SQstrPartNumber)
      AND (@SQSearchText IS NULL OR @SQSearchText = '' OR b.[strBinCode] LIKE '%' + @SQSearchText + '%' OR b.[strDescription] LIKE '%' + @SQSearchText + '%')
      AND (ISNULL(@SQbitDefault, 0) = 0 OR e.[bitDefault] = 1)
      AND (ISNULL(@SQbitAllowed, 0) = 0 OR e.[bitAllowed] = 1)
      AND ISNULL(b.[bitInactive], 0) = 0
    ORDER BY e.[strPartNumber], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prInvBinReceiving_Search]
    @SQstrLocationName nvarchar(100) = NULL,
    @SQBinCode nvarchar(100) = NULL,
    @SQstrPartNumber nvarchar(50) = NULL,
    @SQUserName nvarchar(100) = NULL,
    @SQSearchText nvarchar(255) = NULL,
    @SQbitDefault bit = NULL,
    @SQbitAllowed bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT e.[strPartNumber], e.[strLocName], e.[lngBinId], b.[strBinCode], b.[strDescription],
        ISNULL(e.[decAvail], 0) AS [decAvail], ISNULL(e.[decAlloc], 0) AS [decAlloc], ISNULL(e.[decOnHand], 0) AS [decOnHand], ISNULL(e.[decMaximumQty], 0) AS [decMaximumQty],
        ISNULL(e.[bitAllowed], 0) AS [bitAllowed], ISNULL(e.[bitDefault], 0) AS [bitDefault],
        CAST(CASE WHEN NOT EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode])
                    OR EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode] AND s.[strUserName] = @SQUserName)
                  THEN 1 ELSE 0 END AS bit) AS [IsAllowEditing],
        ISNULL(i.[intType], 0) AS [intItemType], ISNULL(b.[bitReceivingBin], 0) AS [bitReceivingBin], ISNULL(b.[bitStockingBin], 0) AS [bitStockingBin]
    FROM [dbo].[tblInvExtBin] e
    INNER JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = e.[lngBinId]
    LEFT JOIN [dbo].[tblInv] i ON i.[strPartNumber] = e.[strPartNumber]
    WHERE (@SQstrLocationName IS NULL OR @SQstrLocationName = '' OR e.[strLocName] = @SQstrLocationName)
      AND (@SQBinCode IS NULL OR @SQBinCode = '' OR b.[strBinCode] = @SQBinCode)
      AND (@SQstrPartNumber IS NULL OR @SQstrPartNumber = '' OR e.[strPartNumber] = @SQstrPartNumber)
      AND (@SQSearchText IS NULL OR @SQSearchText = '' OR b.[strBinCode] LIKE '%' + @SQSearchText + '%' OR b.[strDescription] LIKE '%' + @SQSearchText + '%')
      AND (ISNULL(@SQbitDefault, 0) = 0 OR e.[bitDefault] = 1)
      AND (ISNULL(@SQbitAllowed, 0) = 0 OR e.[bitAllowed] = 1)
      AND ISNULL(b.[bitInactive], 0) = 0
    ORDER BY e.[strPartNumber], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prInvBinProduction_Search]
    @SQstrLocationName nvarchar(100) = NULL,
    @SQBinCode nvarchar(100) = NULL,
    @SQstrPartNumber nvarchar(50) = NULL,
    @SQUserName nvarchar(100) = NULL,
    @SQSearchText nvarchar(255) = NULL,
    @SQbitDefault bit = NULL,
    @SQbitAllowed bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT e.[strPartNumber], e.[strLocName], e.[lngBinId], b.[strBinCode], b.[strDescription],
        ISNULL(e.[decAvail], 0) AS [decAvail], ISNULL(e.[decAlloc], 0) AS [decAlloc], ISNULL(e.[decOnHand], 0) AS [decOnHand], ISNULL(e.[decMaximumQty], 0) AS [decMaximumQty],
        ISNULL(e.[bitAllowed], 0) AS [bitAllowed], ISNULL(e.[bitDefault], 0) AS [bitDefault],
        CAST(CASE WHEN NOT EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode])
                    OR EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode] AND s.[strUserName] = @SQUserName)
                  THEN 1 ELSE 0 END AS bit) AS [IsAllowEditing],
        ISNULL(i.[intType], 0) AS [intItemType], ISNULL(b.[bitProductionBin], 0) AS [bitProductionBin], ISNULL(b.[bitStockingBin], 0) AS [bitStockingBin]
    FROM [dbo].[tblInvExtBin] e
    INNER JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = e.[lngBinId]
    LEFT JOIN [dbo].[tblInv] i ON i.[strPartNumber] = e.[strPartNumber]
    WHERE (@SQstrLocationName IS NULL OR @SQstrLocationName = '' OR e.[strLocName] = @SQstrLocationName)
      AND (@SQBinCode IS NULL OR @SQBinCode = '' OR b.[strBinCode] = @SQBinCode)
      AND (@SQstrPartNumber IS NULL OR @SQstrPartNumber = '' OR e.[strPartNumber] = @SQstrPartNumber)
      AND (@SQSearchText IS NULL OR @SQSearchText = '' OR b.[strBinCode] LIKE '%' + @SQSearchText + '%' OR b.[strDescription] LIKE '%' + @SQSearchText + '%')
      AND (ISNULL(@SQbitDefault, 0) = 0 OR e.[bitDefault] = 1)
      AND (ISNULL(@SQbitAllowed, 0) = 0 OR e.[bitAllowed] = 1)
      AND ISNULL(b.[bitInactive], 0) = 0
    ORDER BY e.[strPartNumber], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prInvAllBin_Search]
    @SQstrLocationName nvarchar(100) = NULL,
    @SQBinCode nvarchar(100) = NULL,
    @SQstrPartNumber nvarchar(50) = NULL,
    @SQUserName nvarchar(100) = NULL,
    @SQSearchText nvarchar(255) = NULL,
    @SQbitDefault bit = NULL,
    @SQbitAllowed bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT e.[strPartNumber], e.[strLocName], e.[lngBinId], b.[strBinCode], b.[strDescription],
        ISNULL(e.[decAvail], 0) AS [decAvail], ISNULL(e.[decAlloc], 0) AS [decAlloc], ISNULL(e.[decOnHand], 0) AS [decOnHand], ISNULL(e.[decMaximumQty], 0) AS [decMaximumQty],
        ISNULL(e.[bitAllowed], 0) AS [bitAllowed], ISNULL(e.[bitDefault], 0) AS [bitDefault],
        CAST(CASE WHEN NOT EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode])
                    OR EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode] AND s.[strUserName] = @SQUserName)
                  THEN 1 ELSE 0 END AS bit) AS [IsAllowEditing],
        ISNULL(i.[intType], 0) AS [intItemType], ISNULL(b.[bitStockingBin], 0) AS [bitStockingBin]
    FROM [dbo].[tblInvExtBin] e
    INNER JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = e.[lngBinId]
    LEFT JOIN [dbo].[tblInv] i ON i.[strPartNumber] = e.[strPartNumber]
    WHERE (@SQstrLocationName IS NULL OR @SQstrLocationName = '' OR e.[strLocName] = @SQstrLocationName)
      AND (@SQBinCode IS NULL OR @SQBinCode = '' OR b.[strBinCode] = @SQBinCode)
      AND (@SQstrPartNumber IS NULL OR @SQstrPartNumber = '' OR e.[strPartNumber] = @SQstrPartNumber)
      AND (@SQSearchText IS NULL OR @SQSearchText = '' OR b.[strBinCode] LIKE '%' + @SQSearchText + '%' OR b.[strDescription] LIKE '%' + @SQSearchText + '%')
      AND (ISNULL(@SQbitDefault, 0) = 0 OR e.[bitDefault] = 1)
      AND (ISNULL(@SQbitAllowed, 0) = 0 OR e.[bitAllowed] = 1)
      AND ISNULL(b.[bitInactive], 0) = 0
    ORDER BY e.[strPartNumber], b.[strBinCode];
END
GO

CREATE PROCEDURE [dbo].[prInvBin_Search_Location]
    @SQstrLocationName nvarchar(100) = NULL,
    @SQBinCode nvarchar(100) = NULL,
    @SQstrPartNumber nvarchar(50) = NULL,
    @SQUserName nvarchar(100) = NULL,
    @SQSearchText nvarchar(255) = NULL,
    @SQbitDefault bit = NULL,
    @SQbitAllowed bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT e.[strPartNumber], e.[strLocName], e.[lngBinId], b.[strBinCode], b.[strDescription],
        ISNULL(e.[decAvail], 0) AS [decAvail], ISNULL(e.[decAlloc], 0) AS [decAlloc], ISNULL(e.[decOnHand], 0) AS [decOnHand], ISNULL(e.[decMaximumQty], 0) AS [decMaximumQty],
        ISNULL(e.[bitAllowed], 0) AS [bitAllowed], ISNULL(e.[bitDefault], 0) AS [bitDefault],
        CAST(CASE WHEN NOT EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode])
                    OR EXISTS (SELECT 1 FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode] AND s.[strUserName] = @SQUserName)
                  THEN 1 ELSE 0 END AS bit) AS [IsAllowEditing],
        ISNULL(i.[intType], 0) AS [intItemType], ISNULL(b.[bitPickingBin], 0) AS [IsPickingBin], ISNULL(b.[bitStockingBin], 0) AS [bitStockingBin]
    FROM [dbo].[tblInvExtBin] e
    INNER JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = e.[lngBinId]
    LEFT JOIN [dbo].[tblInv] i ON i.[strPartNumber] = e.[strPartNumber]
    WHERE (@SQstrLocationName IS NULL OR @SQstrLocationName = '' OR e.[strLocName] = @SQstrLocationName)
      AND (@SQBinCode IS NULL OR @SQBinCode = '' OR b.[strBinCode] = @SQBinCode)
      AND (@SQstrPartNumber IS NULL OR @SQstrPartNumber = '' OR e.[strPartNumber] = @SQstrPartNumber)
      AND (@SQSearchText IS NULL OR @SQSearchText = '' OR b.[strBinCode] LIKE '%' + @SQSearchText + '%' OR b.[strDescription] LIKE '%' + @SQSearchText + '%')
      AND (ISNULL(@SQbitDefault, 0) = 0 OR e.[bitDefault] = 1)
      AND (ISNULL(@SQbitAllowed, 0) = 0 OR e.[bitAllowed] = 1)
      AND ISNULL(b.[bitInactive], 0) = 0
    ORDER BY e.[strPartNumber], b.[strBinCode];
END
GO

-- The items with their stock figures summed over the locations in @Locations (a comma list;
-- empty for all locations).
CREATE FUNCTION [dbo].[fnTblInvLocations] (@Locations nvarchar(max))
RETURNS TABLE
AS
RETURN
    SELECT i.[strPartNumber],
        i.[strDesc],
        i.[intType],
        i.[strCategory],
        i.[strAcctSet],
        i.[intExpAcct],
        i.[decCostOnPO],
        i.[bitUseLPPOnPO],
        i.[intReorderQty],
        i.[strBuyUnit],
        i.[strStockUnit],
        i.[decBuyToStock],
        i.[bitAllowPriceChg],
        i.[dteDateLastSale],
        i.[dteLastPurchase],
        i.[decLastPPUnit],
        i.[dteLastUpdated],
        i.[bitUseBOM],
        i.[intBOMQty],
        i.[strAddInfo],
        i.[bitInactive],
        ISNULL((SELECT SUM(x.[decAvail]) FROM [dbo].[tblInvExt] x WHERE x.[strPartNumber] = i.[strPartNumber] AND (@Locations IS NULL OR @Locations = '' OR x.[strLocName] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@Locations, ',')))), 0) AS [decSumAvail],
        ISNULL((SELECT SUM(x.[decAlloc]) FROM [dbo].[tblInvExt] x WHERE x.[strPartNumber] = i.[strPartNumber] AND (@Locations IS NULL OR @Locations = '' OR x.[strLocName] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@Locations, ',')))), 0) AS [decSumAlloc],
        ISNULL((SELECT SUM(x.[decOnHand]) FROM [dbo].[tblInvExt] x WHERE x.[strPartNumber] = i.[strPartNumber] AND (@Locations IS NULL OR @Locations = '' OR x.[strLocName] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@Locations, ',')))), 0) AS [decSumOnHand],
        ISNULL((SELECT SUM(x.[decValue]) FROM [dbo].[tblInvExt] x WHERE x.[strPartNumber] = i.[strPartNumber] AND (@Locations IS NULL OR @Locations = '' OR x.[strLocName] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@Locations, ',')))), 0) AS [decSumValue],
        ISNULL((SELECT SUM(x.[decOnOrder]) FROM [dbo].[tblInvExt] x WHERE x.[strPartNumber] = i.[strPartNumber] AND (@Locations IS NULL OR @Locations = '' OR x.[strLocName] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@Locations, ',')))), 0) AS [decSumOnOrder],
        ISNULL((SELECT SUM(x.[decOpenQty]) FROM [dbo].[tblInvExt] x WHERE x.[strPartNumber] = i.[strPartNumber] AND (@Locations IS NULL OR @Locations = '' OR x.[strLocName] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@Locations, ',')))), 0) AS [decSumOpenQty],
        ISNULL((SELECT SUM(x.[decOpenValue]) FROM [dbo].[tblInvExt] x WHERE x.[strPartNumber] = i.[strPartNumber] AND (@Locations IS NULL OR @Locations = '' OR x.[strLocName] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@Locations, ',')))), 0) AS [decSumOpenValue],
        i.[decSumValYearStart],
        i.[decSumQtyYearStart],
        i.[decSumAmtSoldYTD],
        i.[decSumAmtSoldLY],
        i.[decSumQtySoldYTD],
        i.[decSumQtySoldLY],
        i.[decSumCOGSYTD],
        i.[decSumCOGSLY],
        i.[intSumNumTransYTD],
        i.[intSumNumTransLY],
        i.[bitAutoBuild],
        i.[strField1],
        i.[strField2],
        i.[strField3],
        i.[strField4],
        i.[strField5],
        i.[strField6],
        i.[strBarCode],
        i.[decStandardCost],
        i.[strBinLoc],
        i.[bitItemNumConvUsed],
        i.[strSellUnit],
        i.[strSellStockUnit],
        i.[decSellFromStock],
        i.[strItemSegment1],
        i.[strItemSegment2],
        i.[strItemSegment3],
        i.[strItemSegment4],
        i.[strInvNumConv],
        i.[bitInvSerialType],
        i.[strInvSerialType],
        i.[decRepairCharge],
        i.[strBarCode2],
        i.[bitVoucherEnabled],
        i.[strVoucherCode],
        i.[decDefSaleQty],
        i.[strExtendedDesc],
        i.[bitInvExtDescOnSI],
        i.[bitInvExtDescOnSO],
        i.[bitInvExtDescOnSQ],
        i.[bitInvExtDescOnSFHQ],
        i.[bitInvExtDescOnCR],
        i.[bitInvExtDescOnPI],
        i.[bitInvExtDescOnPO],
        i.[bitInvExtDescOnPQ],
        i.[bitWebstoreItem],
        i.[blnService],
        i.[blnInactive],
        i.[intGLAsset],
        i.[intGLRevenue],
        i.[intGLExpCOGS],
        i.[intGLVariance],
        i.[decMinMarginPerc],
        i.[bitUseMinMarginPerc],
        i.[intAlertOnMinMarginPerc],
        i.[bitAllowHyphens],
        i.[bitSeg1Enabled],
        i.[bitSeg1Checked],
        i.[strSeg1Name],
        i.[intSeg1Attribute],
        i.[intSeg1Places],
        i.[bitSeg2Enabled],
        i.[bitSeg2Checked],
        i.[strSeg2Name],
        i.[intSeg2Attribute],
        i.[intSeg2Places],
        i.[bitSeg3Enabled],
        i.[bitSeg3Checked],
        i.[strSeg3Name],
        i.[intSeg3Attribute],
        i.[intSeg3Places],
        i.[bitSeg4Enabled],
        i.[bitSeg4Checked],
        i.[strSeg4Name],
        i.[intSeg4Attribute],
        i.[intSeg4Places],
        i.[bitDefault],
        i.[bitMethod],
        i.[intMin],
        i.[intMax],
        i.[intFormat],
        i.[bitPrintInv],
        i.[bitTrackExpiryDate],
        i.[intExpiryDateAuthGRV],
        i.[intExpiryDateAuthPI],
        i.[intExpiryDateAuthDN],
        i.[intExpiryDateAuthSI],
        i.[intExpiryDateAuthCN],
        i.[intExpiryDateAuthAD],
        i.[intExpiryDateAuthAS],
        i.[intExpiryDateAuthTR],
        i.[bitBCBreakdown],
        i.[strBCFlag],
        i.[bitBC1Enabled],
        i.[strBC1Type],
        i.[intBC1StartPos],
        i.[intBC1EndPos],
        i.[bitBC2Enabled],
        i.[strBC2Type],
        i.[intBC2StartPos],
        i.[intBC2EndPos],
        i.[bitBC3Enabled],
        i.[strBC3Type],
        i.[intBC3StartPos],
        i.[intBC3EndPos],
        i.[bitBC4Enabled],
        i.[strBC4Type],
        i.[intBC4StartPos],
        i.[intBC4EndPos],
        i.[bitBC5Enabled],
        i.[strBC5Type],
        i.[intBC5StartPos],
        i.[intBC5EndPos],
        i.[strDescription],
        i.[strWindow],
        i.[strValue],
        i.[decRetailValue],
        i.[strVendorName],
        i.[intDecimalQuantity],
        i.[decMovingAvgCost],
        i.[strSubCategory],
        i.[strSubCategoryGroup],
        i.[bitOtherCmp],
        ISNULL((SELECT SUM(x.[decManuf]) FROM [dbo].[tblInvExt] x WHERE x.[strPartNumber] = i.[strPartNumber] AND (@Locations IS NULL OR @Locations = '' OR x.[strLocName] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@Locations, ',')))), 0) AS [decSumManuf],
        i.[decTransferOrder],
        i.[decGoodsInTransit],
        i.[strUnitOfMeasure],
        i.[strDimProCode],
        i.[strRSTTerminalSync],
        i.[decMass],
        i.[decVolumetricWeight],
        i.[decW],
        i.[decH],
        i.[decD],
        i.[decCube],
        i.[decFactor],
        i.[bitPrintComp],
        i.[dteWebStoreItemUpdated],
        i.[bitPallet],
        i.[strItemSegment],
        i.[bitAutoBuildSameLoc],
        i.[bitSumComp],
        i.[strLocName],
        i.[bitAllowAdjustKitCompOnDoc],
        i.[bitDimProPurchases],
        i.[decMinimumOrderQuantity],
        i.[strHSCode],
        i.[strHSDesc],
        i.[decEconomicOrderQty],
        i.[decLastManCost],
        i.[decOrderLeadTime],
        i.[decMinimumLevel],
        i.[decMaxLevel],
        i.[strVendName],
        i.[bitDimProSales],
        i.[strBOMNotes],
        i.[strInvWCCode],
        i.[decAmount],
        i.[strWIPDocID],
        i.[bitInvExtDescOnBRQ]
    FROM [dbo].[tblInv] i
GO

-- The items with their stock figures summed over every location.
CREATE FUNCTION [dbo].[fnTblInvForLocJoin] ()
RETURNS TABLE
AS
RETURN
    SELECT * FROM [dbo].[fnTblInvLocations](NULL)
GO

CREATE FUNCTION [dbo].[fnTblInvLocationsAll] ()
RETURNS TABLE
AS
RETURN
    SELECT * FROM [dbo].[fnTblInvLocations](NULL)
GO

-- A bin can be deleted when no item holds stock in it and no document line names it.
CREATE PROCEDURE [dbo].[prCheckBinForDelete]
    @SQlngBinId bigint
AS
BEGIN
    SET NOCOUNT ON;
    SELECT (SELECT COUNT(*) FROM [dbo].[tblInvExtBin] WHERE [lngBinId] = @SQlngBinId AND (ISNULL([decOnHand], 0) <> 0 OR ISNULL([decAlloc], 0) <> 0))
          + (SELECT COUNT(*) FROM [dbo].[tblInvAsmDocDTBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblInvIssReqDocDTBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblInvRepackDocDTBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblInvoiceDocDTBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblInvoiceDocPDTBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblManCloseJobBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblManWIPCompInvBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblOrderDocDADTBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblOrderDocPGDTBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblPickTicketsDTBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblPurchaseREDTBin] WHERE [lngBinId] = @SQlngBinId)
          + (SELECT COUNT(*) FROM [dbo].[tblSalesREDTBin] WHERE [lngBinId] = @SQlngBinId);
END
GO

CREATE PROCEDURE [dbo].[prGetTotalBinQtyByLocation]
    @SQstrLocName nvarchar(255)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT SUM(ISNULL([decAvail], 0)) AS [decAvail], SUM(ISNULL([decAlloc], 0)) AS [decAlloc], SUM(ISNULL([decOnHand], 0)) AS [decOnHand]
    FROM [dbo].[tblInvExtBin] WHERE [strLocName] = @SQstrLocName;
END
GO

CREATE PROCEDURE [dbo].[RemovePickingBinFlag]
    @SQLocName nvarchar(255)
AS
BEGIN
    UPDATE [dbo].[tblInvLocBin] SET [bitPickingBin] = 0 WHERE [strLocName] = @SQLocName;
END
GO

CREATE PROCEDURE [dbo].[prUpdateLocationNameToInvBinTables]
    @SQstrOldLocationName nvarchar(255),
    @SQstrNewLocationName nvarchar(255)
AS
BEGIN
    UPDATE [dbo].[tblInvLocBin] SET [strLocName] = @SQstrNewLocationName WHERE [strLocName] = @SQstrOldLocationName;
    UPDATE [dbo].[tblInvExtBin] SET [strLocName] = @SQstrNewLocationName WHERE [strLocName] = @SQstrOldLocationName;
    UPDATE [dbo].[tblInvLocBinSec] SET [strLocName] = @SQstrNewLocationName WHERE [strLocName] = @SQstrOldLocationName;
END
GO

-- Gives an item a row for every bin of the location it has none for yet.
CREATE PROCEDURE [dbo].[prSaveInvExtBin_ByItemByLocation]
    @SQstrPartNumber nvarchar(50),
    @SQstrLocName nvarchar(255)
AS
BEGIN
    INSERT INTO [dbo].[tblInvExtBin] ([strPartNumber], [strLocName], [lngBinId], [decAvail], [decAlloc], [decOnHand], [decMaximumQty], [bitAllowed], [bitDefault])
    SELECT @SQstrPartNumber, b.[strLocName], b.[lngId], 0, 0, 0, 0, 1, 0
    FROM [dbo].[tblInvLocBin] b
    WHERE b.[strLocName] = @SQstrLocName
      AND NOT EXISTS (SELECT 1 FROM [dbo].[tblInvExtBin] e WHERE e.[strPartNumber] = @SQstrPartNumber AND e.[strLocName] = b.[strLocName] AND e.[lngBinId] = b.[lngId]);
END
GO

-- The same for every item stocked at the location (tblInvExt).
CREATE PROCEDURE [dbo].[prSaveInvExtBin_ByItemByLocationNew]
    @SQstrLocName nvarchar(255)
AS
BEGIN
    INSERT INTO [dbo].[tblInvExtBin] ([strPartNumber], [strLocName], [lngBinId], [decAvail], [decAlloc], [decOnHand], [decMaximumQty], [bitAllowed], [bitDefault])
    SELECT x.[strPartNumber], b.[strLocName], b.[lngId], 0, 0, 0, 0, 1, 0
    FROM [dbo].[tblInvExt] x INNER JOIN [dbo].[tblInvLocBin] b ON b.[strLocName] = x.[strLocName]
    WHERE x.[strLocName] = @SQstrLocName
      AND NOT EXISTS (SELECT 1 FROM [dbo].[tblInvExtBin] e WHERE e.[strPartNumber] = x.[strPartNumber] AND e.[strLocName] = b.[strLocName] AND e.[lngBinId] = b.[lngId]);
END
GO

-- The account classes with their labels, by type (Assets, Liability, Equity, Revenue, Expense).
CREATE PROCEDURE [dbo].[SPLoadListData]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [intAccClass], [strAcctType], [strDefaultLabel], ISNULL([strCustomLabel], [strDefaultLabel]) AS [strCustomLabel]
    FROM [dbo].[tblAccountClass]
    ORDER BY [intAccClass];
END
GO

CREATE PROCEDURE [dbo].[prAccounts_UpdateGroupCodeTypeClass]
    @intGLNumber nvarchar(50),
    @intGroupCode int = NULL,
    @intAccType int = NULL,
    @intAccClass int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    UPDATE [dbo].[tblAccounts] SET
        [intGroupCode] = ISNULL(@intGroupCode, [intGroupCode]),
        [intAccType] = ISNULL(@intAccType, [intAccType]),
        [intAccClass] = ISNULL(@intAccClass, [intAccClass])
    WHERE [intGLNumber] = @intGLNumber;
END
GO

CREATE PROCEDURE [dbo].[prGetAccountsLYCount]
    @intGLNumber nvarchar(50)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT COUNT(*) FROM [dbo].[tblAccountsLY] WHERE [intGLNumber] = @intGLNumber;
END
GO

CREATE PROCEDURE [dbo].[prGetAccountsHistCount]
    @intGLNumber nvarchar(50),
    @uidYearID uniqueidentifier
AS
BEGIN
    SET NOCOUNT ON;
    SELECT COUNT(*) FROM [dbo].[tblAccountsHist] WHERE [intGLNumber] = @intGLNumber AND [uidYearID] = @uidYearID;
END
GO

-- Copies an account into last year's accounts (a new account added after the year end).
CREATE PROCEDURE [dbo].[prAccountsLYFromAccounts_Add]
    @intGLNumber nvarchar(50)
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblAccountsLY] ([intGLNumber], [strDesc], [intAccType], [intGroupCode], [intAccClass], [bitInactive], [decOpenBalance], [decBalance], [decLYOpenBalance], [decLYEndBalance], [bitBank], [bitRecon], [bitInventory], [bitBudget], [bitUsed], [bitUsedLY], [bitLinkREarnings], [bitLinkCEarnings], [bitLinkAP], [bitLinkPurDisc], [bitLinkAR], [bitLinkSalesDisc], [bitLinkAssCosts], [bitLinkAdjWriteOff], [bitIsLinkedAccount], [bitDefBank], [bitLinkDeposit], [bitLinkPrePay], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [bitLinkExc], [bitAllowCenters], [intCheqNumber], [strCurrency], [decOpenBalanceF], [decBalanceF], [decLYOpenBalanceF], [decLYEndBalanceF], [bitLinkGRV], [bitLinkAddCost], [bitLinkDelAdvice], [bitLinkWIP], [bitLinkManStandardCost], [bitLinkGoodsInTransit], [bitLinkAPVendMast], [bitLinkPrepayVendMast], [bitLinkARCustMast], [bitLinkDepositCustMast])
    SELECT [intGLNumber], [strDesc], [intAccType], [intGroupCode], [intAccClass], [bitInactive], [decOpenBalance], [decBalance], [decLYOpenBalance], [decLYEndBalance], [bitBank], [bitRecon], [bitInventory], [bitBudget], [bitUsed], [bitUsedLY], [bitLinkREarnings], [bitLinkCEarnings], [bitLinkAP], [bitLinkPurDisc], [bitLinkAR], [bitLinkSalesDisc], [bitLinkAssCosts], [bitLinkAdjWriteOff], [bitIsLinkedAccount], [bitDefBank], [bitLinkDeposit], [bitLinkPrePay], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [bitLinkExc], [bitAllowCenters], [intCheqNumber], [strCurrency], [decOpenBalanceF], [decBalanceF], [decLYOpenBalanceF], [decLYEndBalanceF], [bitLinkGRV], [bitLinkAddCost], [bitLinkDelAdvice], [bitLinkWIP], [bitLinkManStandardCost], [bitLinkGoodsInTransit], [bitLinkAPVendMast], [bitLinkPrepayVendMast], [bitLinkARCustMast], [bitLinkDepositCustMast] FROM [dbo].[tblAccounts] WHERE [intGLNumber] = @intGLNumber;
END
GO

-- Copies an account into the accounts of one history year.
CREATE PROCEDURE [dbo].[prAccountsHistFromAccounts_Add]
    @intGLNumber nvarchar(50),
    @uidYearID uniqueidentifier
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblAccountsHist] ([uidYearID], [intGLNumber], [strDesc], [intAccType], [intGroupCode], [intAccClass], [bitInactive], [decOpenBalance], [decBalance], [decLYOpenBalance], [decLYEndBalance], [bitBank], [bitRecon], [bitInventory], [bitBudget], [bitUsed], [bitUsedLY], [bitLinkREarnings], [bitLinkCEarnings], [bitLinkAP], [bitLinkPurDisc], [bitLinkAR], [bitLinkSalesDisc], [bitLinkAssCosts], [bitLinkAdjWriteOff], [bitIsLinkedAccount], [bitDefBank], [bitLinkDeposit], [bitLinkPrePay], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [bitLinkExc], [bitAllowCenters], [intCheqNumber], [strCurrency], [decOpenBalanceF], [decBalanceF], [decLYOpenBalanceF], [decLYEndBalanceF], [bitLinkGRV], [bitLinkAddCost], [bitLinkDelAdvice], [bitLinkWIP], [bitLinkManStandardCost], [bitLinkGoodsInTransit], [bitLinkAPVendMast], [bitLinkPrepayVendMast], [bitLinkARCustMast], [bitLinkDepositCustMast])
    SELECT @uidYearID, [intGLNumber], [strDesc], [intAccType], [intGroupCode], [intAccClass], [bitInactive], [decOpenBalance], [decBalance], [decLYOpenBalance], [decLYEndBalance], [bitBank], [bitRecon], [bitInventory], [bitBudget], [bitUsed], [bitUsedLY], [bitLinkREarnings], [bitLinkCEarnings], [bitLinkAP], [bitLinkPurDisc], [bitLinkAR], [bitLinkSalesDisc], [bitLinkAssCosts], [bitLinkAdjWriteOff], [bitIsLinkedAccount], [bitDefBank], [bitLinkDeposit], [bitLinkPrePay], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [bitLinkExc], [bitAllowCenters], [intCheqNumber], [strCurrency], [decOpenBalanceF], [decBalanceF], [decLYOpenBalanceF], [decLYEndBalanceF], [bitLinkGRV], [bitLinkAddCost], [bitLinkDelAdvice], [bitLinkWIP], [bitLinkManStandardCost], [bitLinkGoodsInTransit], [bitLinkAPVendMast], [bitLinkPrepayVendMast], [bitLinkARCustMast], [bitLinkDepositCustMast] FROM [dbo].[tblAccounts] WHERE [intGLNumber] = @intGLNumber;
END
GO

CREATE PROCEDURE [dbo].[prAcctHist_SelectAllYearId]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [uidYearID] FROM [dbo].[tblAcctHist] ORDER BY [dteYearStart];
END
GO

-- Renumbers an account in the account tables; the description (and type, group and class when
-- given) come with it.
CREATE PROCEDURE [dbo].[prAccountNumber_Update]
    @intGLNumberOld nvarchar(50),
    @intGLNumberNew nvarchar(50),
    @strDesc nvarchar(255) = NULL,
    @intAccType int = NULL,
    @intGroupCode int = NULL,
    @intAccClass int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    UPDATE [dbo].[tblAccounts] SET
        [intGLNumber] = @intGLNumberNew,
        [strDesc] = ISNULL(@strDesc, [strDesc]),
        [intAccType] = ISNULL(@intAccType, [intAccType]),
        [intGroupCode] = ISNULL(@intGroupCode, [intGroupCode]),
        [intAccClass] = ISNULL(@intAccClass, [intAccClass])
    WHERE [intGLNumber] = @intGLNumberOld;
    UPDATE [dbo].[tblAccountsLY] SET [intGLNumber] = @intGLNumberNew WHERE [intGLNumber] = @intGLNumberOld;
    UPDATE [dbo].[tblAccountsHist] SET [intGLNumber] = @intGLNumberNew WHERE [intGLNumber] = @intGLNumberOld;
    UPDATE [dbo].[tblAccountsSec] SET [intGLNumber] = @intGLNumberNew WHERE [intGLNumber] = @intGLNumberOld;
    UPDATE [dbo].[tblAccountsDept] SET [intGLNumber] = @intGLNumberNew WHERE [intGLNumber] = @intGLNumberOld;
    UPDATE [dbo].[tblAcctBudgets] SET [intGLNumber] = @intGLNumberNew WHERE [intGLNumber] = @intGLNumberOld;
END
GO

-- Assets still in use with what the depreciation run posts to: the asset type's accumulated
-- depreciation and expense accounts (with their descriptions), depreciation codes and GL flags.
CREATE PROCEDURE [dbo].[prGetDepreciatableAssets]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[strCode], t.[intDepAccNo], dep.[strDesc] AS [AccumulatedAccDesc], t.[intExpAccNo], exp.[strDesc] AS [DepreciationDesc],
        a.[strDepreciationCode1], a.[strDepreciationCode2], a.[strDepreciationCode3], a.[strDepreciationCode4], a.[strDepreciationCode5],
        a.[strAssetCode], a.[dteDepreciateFrom], ISNULL(a.[decDepreciableValue], 0) AS [DepreciableValue],
        ISNULL(t.[blnUpdateGLCode1], 0) AS [blnUpdateGLCode1], ISNULL(t.[blnUpdateGLCode2], 0) AS [blnUpdateGLCode2], ISNULL(t.[blnUpdateGLCode3], 0) AS [blnUpdateGLCode3],
        ISNULL(t.[blnUpdateGLCode4], 0) AS [blnUpdateGLCode4], ISNULL(t.[blnUpdateGLCode5], 0) AS [blnUpdateGLCode5],
        ISNULL(a.[decPurchasePrice], 0) AS [decPurchasePrice]
    FROM [dbo].[tblAssets] a
    INNER JOIN [dbo].[tblAssetTypes] t ON t.[strCode] = a.[strAssetTypeCode]
    LEFT JOIN [dbo].[tblAccounts] dep ON dep.[intGLNumber] = t.[intDepAccNo]
    LEFT JOIN [dbo].[tblAccounts] exp ON exp.[intGLNumber] = t.[intExpAccNo]
    WHERE a.[dteDisposalDate] IS NULL
    ORDER BY a.[strAssetCode];
END
GO

-- Contract billing invoices: insert or update by document id; parameters left off keep the stored value.
CREATE PROCEDURE [dbo].[prContractBillInvoice_Save]
    @strContDocID nvarchar(100) = NULL,
    @dteSystemDate datetime = NULL,
    @dteJournalDate datetime = NULL,
    @strUserName nvarchar(255) = NULL,
    @strCustName nvarchar(255) = NULL,
    @strContractTo nvarchar(100) = NULL,
    @strReference nvarchar(100) = NULL,
    @decSubTotal decimal(19,4) = NULL,
    @decTotal decimal(19,4) = NULL,
    @decVAT decimal(19,4) = NULL,
    @strNotes nvarchar(max) = NULL,
    @strOrdDocID nvarchar(100) = NULL,
    @bitPrinted bit = NULL,
    @bitEmailed bit = NULL,
    @strSalesName nvarchar(255) = NULL,
    @strAddInfo nvarchar(max) = NULL,
    @strCurrency nvarchar(100) = NULL,
    @strTerm nvarchar(100) = NULL,
    @strField1 nvarchar(100) = NULL,
    @strField2 nvarchar(100) = NULL,
    @strField3 nvarchar(100) = NULL,
    @strField4 nvarchar(100) = NULL,
    @strField5 nvarchar(100) = NULL,
    @strField6 nvarchar(100) = NULL,
    @strField7 nvarchar(100) = NULL,
    @strField8 nvarchar(100) = NULL,
    @strField9 nvarchar(100) = NULL,
    @strField10 nvarchar(100) = NULL,
    @strField11 nvarchar(100) = NULL,
    @strField12 nvarchar(100) = NULL,
    @dtpField13 datetime = NULL,
    @dtpField14 datetime = NULL,
    @strSubFormated nvarchar(100) = NULL,
    @strTotFormatted nvarchar(100) = NULL,
    @strVATFormatted nvarchar(100) = NULL,
    @decDiscPerc decimal(19,4) = NULL,
    @decDiscAmt decimal(19,4) = NULL,
    @decDiscAmtF decimal(19,4) = NULL,
    @strDiscFormatted nvarchar(100) = NULL,
    @strPaidBy nvarchar(100) = NULL,
    @strDelMethodCode nvarchar(100) = NULL,
    @strContBillType nvarchar(100) = NULL,
    @blnAllowAnnualIncrease bit = NULL,
    @intContractPriceIncrease int = NULL,
    @dtpIncreaseStartDate datetime = NULL,
    @bitInactive bit = NULL,
    @strShipTo nvarchar(100) = NULL,
    @intRevisionNumber int = NULL,
    @bitIsForeign bit = NULL,
    @dtpLastProcessDate datetime = NULL,
    @intTotalProcessCount int = NULL,
    @decSubTotalF decimal(19,4) = NULL,
    @decVATF decimal(19,4) = NULL,
    @decTotalF decimal(19,4) = NULL,
    @decExchange decimal(19,4) = NULL,
    @strDepartment nvarchar(100) = NULL,
    @decTotalWeight decimal(19,4) = NULL,
    @decTotalVolWeight decimal(19,4) = NULL,
    @decDeliveryCost decimal(19,4) = NULL
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [dbo].[tblContractBill] WHERE [strContDocID] = @strContDocID)
        UPDATE [dbo].[tblContractBill] SET
            [dteSystemDate] = ISNULL(@dteSystemDate, [dteSystemDate]),
            [dteJournalDate] = ISNULL(@dteJournalDate, [dteJournalDate]),
            [strUserName] = ISNULL(@strUserName, [strUserName]),
            [strCustName] = ISNULL(@strCustName, [strCustName]),
            [strContractTo] = ISNULL(@strContractTo, [strContractTo]),
            [strReference] = ISNULL(@strReference, [strReference]),
            [decSubTotal] = ISNULL(@decSubTotal, [decSubTotal]),
            [decTotal] = ISNULL(@decTotal, [decTotal]),
            [decVAT] = ISNULL(@decVAT, [decVAT]),
            [strNotes] = ISNULL(@strNotes, [strNotes]),
            [strOrdDocID] = ISNULL(@strOrdDocID, [strOrdDocID]),
            [bitPrinted] = ISNULL(@bitPrinted, [bitPrinted]),
            [bitEmailed] = ISNULL(@bitEmailed, [bitEmailed]),
            [strSalesName] = ISNULL(@strSalesName, [strSalesName]),
            [strAddInfo] = ISNULL(@strAddInfo, [strAddInfo]),
            [strCurrency] = ISNULL(@strCurrency, [strCurrency]),
            [strTerm] = ISNULL(@strTerm, [strTerm]),
            [strField1] = ISNULL(@strField1, [strField1]),
            [strField2] = ISNULL(@strField2, [strField2]),
            [strField3] = ISNULL(@strField3, [strField3]),
            [strField4] = ISNULL(@strField4, [strField4]),
            [strField5] = ISNULL(@strField5, [strField5]),
            [strField6] = ISNULL(@strField6, [strField6]),
            [strField7] = ISNULL(@strField7, [strField7]),
            [strField8] = ISNULL(@strField8, [strField8]),
            [strField9] = ISNULL(@strField9, [strField9]),
            [strField10] = ISNULL(@strField10, [strField10]),
            [strField11] = ISNULL(@strField11, [strField11]),
            [strField12] = ISNULL(@strField12, [strField12]),
            [dtpField13] = ISNULL(@dtpField13, [dtpField13]),
            [dtpField14] = ISNULL(@dtpField14, [dtpField14]),
            [strSubFormated] = ISNULL(@strSubFormated, [strSubFormated]),
            [strTotFormatted] = ISNULL(@strTotFormatted, [strTotFormatted]),
            [strVATFormatted] = ISNULL(@strVATFormatted, [strVATFormatted]),
            [decDiscPerc] = ISNULL(@decDiscPerc, [decDiscPerc]),
            [decDiscAmt] = ISNULL(@decDiscAmt, [decDiscAmt]),
            [decDiscAmtF] = ISNULL(@decDiscAmtF, [decDiscAmtF]),
            [strDiscFormatted] = ISNULL(@strDiscFormatted, [strDiscFormatted]),
            [strPaidBy] = ISNULL(@strPaidBy, [strPaidBy]),
            [strDelMethodCode] = ISNULL(@strDelMethodCode, [strDelMethodCode]),
            [strContBillType] = ISNULL(@strContBillType, [strContBillType]),
            [blnAllowAnnualIncrease] = ISNULL(@blnAllowAnnualIncrease, [blnAllowAnnualIncrease]),
            [intContractPriceIncrease] = ISNULL(@intContractPriceIncrease, [intContractPriceIncrease]),
            [dtpIncreaseStartDate] = ISNULL(@dtpIncreaseStartDate, [dtpIncreaseStartDate]),
            [bitInactive] = ISNULL(@bitInactive, [bitInactive]),
            [strShipTo] = ISNULL(@strShipTo, [strShipTo]),
            [intRevisionNumber] = ISNULL(@intRevisionNumber, [intRevisionNumber]),
            [bitIsForeign] = ISNULL(@bitIsForeign, [bitIsForeign]),
            [dtpLastProcessDate] = ISNULL(@dtpLastProcessDate, [dtpLastProcessDate]),
            [intTotalProcessCount] = ISNULL(@intTotalProcessCount, [intTotalProcessCount]),
            [decSubTotalF] = ISNULL(@decSubTotalF, [decSubTotalF]),
            [decVATF] = ISNULL(@decVATF, [decVATF]),
            [decTotalF] = ISNULL(@decTotalF, [decTotalF]),
            [decExchange] = ISNULL(@decExchange, [decExchange]),
            [strDepartment] = ISNULL(@strDepartment, [strDepartment]),
            [decTotalWeight] = ISNULL(@decTotalWeight, [decTotalWeight]),
            [decTotalVolWeight] = ISNULL(@decTotalVolWeight, [decTotalVolWeight]),
            [decDeliveryCost] = ISNULL(@decDeliveryCost, [decDeliveryCost])
        WHERE [strContDocID] = @strContDocID;
    ELSE
        INSERT INTO [dbo].[tblContractBill] ([strContDocID], [dteSystemDate], [dteJournalDate], [strUserName], [strCustName], [strContractTo], [strReference], [decSubTotal], [decTotal], [decVAT], [strNotes], [strOrdDocID], [bitPrinted], [bitEmailed], [strSalesName], [strAddInfo], [strCurrency], [strTerm], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], [strField11], [strField12], [dtpField13], [dtpField14], [strSubFormated], [strTotFormatted], [strVATFormatted], [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strPaidBy], [strDelMethodCode], [strContBillType], [blnAllowAnnualIncrease], [intContractPriceIncrease], [dtpIncreaseStartDate], [bitInactive], [strShipTo], [intRevisionNumber], [bitIsForeign], [dtpLastProcessDate], [intTotalProcessCount], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strDepartment], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost])
        VALUES (@strContDocID, @dteSystemDate, @dteJournalDate, @strUserName, @strCustName, @strContractTo, @strReference, ISNULL(@decSubTotal, 0), ISNULL(@decTotal, 0), ISNULL(@decVAT, 0), @strNotes, @strOrdDocID, ISNULL(@bitPrinted, 0), ISNULL(@bitEmailed, 0), @strSalesName, @strAddInfo, @strCurrency, @strTerm, @strField1, @strField2, @strField3, @strField4, @strField5, @strField6, @strField7, @strField8, @strField9, @strField10, @strField11, @strField12, @dtpField13, @dtpField14, @strSubFormated, @strTotFormatted, @strVATFormatted, ISNULL(@decDiscPerc, 0), ISNULL(@decDiscAmt, 0), ISNULL(@decDiscAmtF, 0), @strDiscFormatted, @strPaidBy, @strDelMethodCode, @strContBillType, ISNULL(@blnAllowAnnualIncrease, 0), @intContractPriceIncrease, @dtpIncreaseStartDate, ISNULL(@bitInactive, 0), @strShipTo, @intRevisionNumber, ISNULL(@bitIsForeign, 0), @dtpLastProcessDate, @intTotalProcessCount, ISNULL(@decSubTotalF, 0), ISNULL(@decVATF, 0), ISNULL(@decTotalF, 0), ISNULL(@decExchange, 0), @strDepartment, ISNULL(@decTotalWeight, 0), ISNULL(@decTotalVolWeight, 0), ISNULL(@decDeliveryCost, 0));
END
GO
-- ===================== Monthly contracts (010 DAL.32/DAL.33) =====================
CREATE TABLE [dbo].[tblContracts] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [lngContractType] bigint NOT NULL DEFAULT 0,
    [strDescription] nvarchar(255) NULL,
    [strContractNumber] nvarchar(100) NULL,
    [strContactPerson] nvarchar(255) NULL,
    [intGLNumber] nvarchar(50) NULL,
    [strUserName] nvarchar(255) NULL,
    [bitInactive] bit NOT NULL DEFAULT 0,
    [dteSystemDate] datetime NULL,
    CONSTRAINT [PK_tblContracts] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblContractsDT] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [lngContractId] bigint NOT NULL,
    [dteFromDate] datetime NOT NULL,
    [dteToDate] datetime NOT NULL,
    [decAmount] decimal(19,4) NOT NULL DEFAULT 0,
    [strUserName] nvarchar(255) NULL,
    [dteSystemDate] datetime NULL,
    CONSTRAINT [PK_tblContractsDT] PRIMARY KEY ([lngId])
)
GO

CREATE PROCEDURE [dbo].[prContracts_List]
    @SQstrSearchText nvarchar(255) = NULL,
    @SQbitInactive bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT c.[lngId], c.[lngContractType], t.[strContractType], c.[strDescription], c.[strContractNumber], c.[strContactPerson],
        c.[intGLNumber], ISNULL(c.[bitInactive], 0) AS [bitInactive]
    FROM [dbo].[tblContracts] c
    LEFT JOIN [dbo].[tblContractType] t ON t.[lngId] = c.[lngContractType]
    WHERE (ISNULL(@SQbitInactive, 0) = 1 OR ISNULL(c.[bitInactive], 0) = 0)
      AND (@SQstrSearchText IS NULL OR c.[strDescription] LIKE '%' + @SQstrSearchText + '%' OR c.[strContractNumber] LIKE '%' + @SQstrSearchText + '%'
           OR c.[strContactPerson] LIKE '%' + @SQstrSearchText + '%' OR t.[strContractType] LIKE '%' + @SQstrSearchText + '%')
    ORDER BY c.[strContractNumber];
END
GO

CREATE PROCEDURE [dbo].[prContract_Select]
    @SQlngContractId bigint
AS
BEGIN
    SET NOCOUNT ON;
    SELECT c.[lngId], c.[lngContractType], t.[strContractType], c.[strDescription], c.[strContractNumber], c.[strContactPerson],
        c.[intGLNumber], ISNULL(c.[bitInactive], 0) AS [bitInactive]
    FROM [dbo].[tblContracts] c
    LEFT JOIN [dbo].[tblContractType] t ON t.[lngId] = c.[lngContractType]
    WHERE c.[lngId] = @SQlngContractId;
    SELECT [lngId], [lngContractId], [dteFromDate], [dteToDate], [decAmount]
    FROM [dbo].[tblContractsDT] WHERE [lngContractId] = @SQlngContractId ORDER BY [dteFromDate];
END
GO

-- Insert or update; @SQlngId comes back with the contract's id.
CREATE PROCEDURE [dbo].[prContracts_Save]
    @SQlngId bigint = 0 OUTPUT,
    @SQlngContractType bigint = 0,
    @SQstrDescription nvarchar(255) = NULL,
    @SQstrContractNumber nvarchar(100) = NULL,
    @SQstrContactPerson nvarchar(255) = NULL,
    @SQintGLNumber nvarchar(50) = NULL,
    @SQstrUserName nvarchar(255) = NULL,
    @SQbitInactive bit = 0
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblContracts] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblContracts] SET [lngContractType] = ISNULL(@SQlngContractType, 0), [strDescription] = @SQstrDescription,
            [strContractNumber] = @SQstrContractNumber, [strContactPerson] = @SQstrContactPerson, [intGLNumber] = @SQintGLNumber,
            [strUserName] = @SQstrUserName, [bitInactive] = ISNULL(@SQbitInactive, 0), [dteSystemDate] = GETDATE()
        WHERE [lngId] = @SQlngId;
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblContracts] ([lngContractType], [strDescription], [strContractNumber], [strContactPerson], [intGLNumber], [strUserName], [bitInactive], [dteSystemDate])
        VALUES (ISNULL(@SQlngContractType, 0), @SQstrDescription, @SQstrContractNumber, @SQstrContactPerson, @SQintGLNumber, @SQstrUserName, ISNULL(@SQbitInactive, 0), GETDATE());
        SET @SQlngId = SCOPE_IDENTITY();
    END
END
GO

CREATE PROCEDURE [dbo].[prContractsDT_Save]
    @SQlngId bigint = 0 OUTPUT,
    @SQlngContractId bigint,
    @SQdteFromDate datetime,
    @SQdteToDate datetime,
    @SQdecAmount decimal(19,4) = 0,
    @SQstrUserName nvarchar(255) = NULL
AS
BEGIN
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblContractsDT] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblContractsDT] SET [lngContractId] = @SQlngContractId, [dteFromDate] = @SQdteFromDate, [dteToDate] = @SQdteToDate,
            [decAmount] = ISNULL(@SQdecAmount, 0), [strUserName] = @SQstrUserName, [dteSystemDate] = GETDATE()
        WHERE [lngId] = @SQlngId;
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblContractsDT] ([lngContractId], [dteFromDate], [dteToDate], [decAmount], [strUserName], [dteSystemDate])
        VALUES (@SQlngContractId, @SQdteFromDate, @SQdteToDate, ISNULL(@SQdecAmount, 0), @SQstrUserName, GETDATE());
        SET @SQlngId = SCOPE_IDENTITY();
    END
END
GO

CREATE PROCEDURE [dbo].[prContractsDT_Delete]
    @SQlngContractId bigint
AS
BEGIN
    DELETE FROM [dbo].[tblContractsDT] WHERE [lngContractId] = @SQlngContractId;
END
GO

CREATE PROCEDURE [dbo].[prContracts_Delete]
    @SQlngContractId bigint
AS
BEGIN
    DELETE FROM [dbo].[tblContractsDT] WHERE [lngContractId] = @SQlngContractId;
    DELETE FROM [dbo].[tblContracts] WHERE [lngId] = @SQlngContractId;
END
GO

-- ===================== Employee material issue profiles (010 DAL.34) =====================
CREATE TABLE [dbo].[tblEmpMaterialIssueProfileDT] (
    [lngId] bigint IDENTITY(1,1) NOT NULL,
    [lngProfileId] bigint NOT NULL,
    [strPartNumber] nvarchar(50) NOT NULL,
    [intBudgetFrequency] int NOT NULL DEFAULT 0,
    [decBudgetQty] decimal(19,4) NOT NULL DEFAULT 0,
    CONSTRAINT [PK_tblEmpMaterialIssueProfileDT] PRIMARY KEY ([lngId])
)
GO

CREATE PROCEDURE [dbo].[prEmpMaterialIssueProfile_List]
    @SQstrSearchText nvarchar(255) = NULL,
    @SQbitInactive bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [lngId], [strName], [strDescription], ISNULL([bitInactive], 0) AS [bitInactive]
    FROM [dbo].[tblEmpMaterialIssueProfile]
    WHERE (ISNULL(@SQbitInactive, 0) = 1 OR ISNULL([bitInactive], 0) = 0)
      AND (@SQstrSearchText IS NULL OR [strName] LIKE '%' + @SQstrSearchText + '%' OR [strDescription] LIKE '%' + @SQstrSearchText + '%')
    ORDER BY [strName];
END
GO

-- Insert or update; returns the profile's id.
CREATE PROCEDURE [dbo].[prEmpMaterialProfile_Save]
    @SQlngId bigint = 0,
    @SQstrName nvarchar(255) = NULL,
    @SQstrDescription nvarchar(255) = NULL,
    @SQbitInactive bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@SQlngId, 0) <> 0 AND EXISTS (SELECT 1 FROM [dbo].[tblEmpMaterialIssueProfile] WHERE [lngId] = @SQlngId)
        UPDATE [dbo].[tblEmpMaterialIssueProfile] SET [strName] = @SQstrName, [strDescription] = @SQstrDescription, [bitInactive] = ISNULL(@SQbitInactive, 0)
        WHERE [lngId] = @SQlngId;
    ELSE
    BEGIN
        INSERT INTO [dbo].[tblEmpMaterialIssueProfile] ([strName], [strDescription], [bitInactive]) VALUES (@SQstrName, @SQstrDescription, ISNULL(@SQbitInactive, 0));
        SET @SQlngId = SCOPE_IDENTITY();
    END
    SELECT @SQlngId;
END
GO

CREATE PROCEDURE [dbo].[prEmpMaterialProfile_Select]
    @SQlngProfileId bigint
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [lngId], [strName], [strDescription], ISNULL([bitInactive], 0) AS [bitInactive]
    FROM [dbo].[tblEmpMaterialIssueProfile] WHERE [lngId] = @SQlngProfileId;
    SELECT d.[lngId], d.[lngProfileId], d.[strPartNumber], i.[strDesc], i.[strCategory], i.[strStockUnit] AS [strUnit],
        ISNULL(d.[intBudgetFrequency], 0) AS [intBudgetFrequency], ISNULL(d.[decBudgetQty], 0) AS [decBudgetQty]
    FROM [dbo].[tblEmpMaterialIssueProfileDT] d
    LEFT JOIN [dbo].[tblInv] i ON i.[strPartNumber] = d.[strPartNumber]
    WHERE d.[lngProfileId] = @SQlngProfileId ORDER BY d.[lngId];
END
GO

CREATE PROCEDURE [dbo].[prEmpMaterialIssueProfile_Delete]
    @lngID bigint
AS
BEGIN
    DELETE FROM [dbo].[tblEmpMaterialIssueProfileDT] WHERE [lngProfileId] = @lngID;
    DELETE FROM [dbo].[tblEmpMaterialIssueProfile] WHERE [lngId] = @lngID;
END
GO

-- Deletes a profile's item lines (the key is the profile id; the lines are written again after).
CREATE PROCEDURE [dbo].[prEmpMaterialProfileDT_Delete]
    @SQlngId bigint
AS
BEGIN
    DELETE FROM [dbo].[tblEmpMaterialIssueProfileDT] WHERE [lngProfileId] = @SQlngId;
END
GO

-- How many employees use the profile (a profile in use is not deleted).
CREATE PROCEDURE [dbo].[prGetEmpProfileCount]
    @lngId bigint
AS
BEGIN
    SET NOCOUNT ON;
    SELECT COUNT(*) FROM [dbo].[tblEmployees] WHERE [lngProfileId] = @lngId;
END
GO

-- ===================== Contract billing invoices (010 DAL1, Palladium.DAL) =====================
CREATE PROCEDURE [dbo].[prContractBillInvoice_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT b.*, ISNULL(c.[strCustDesc], b.[strCustName]) AS [CustomerName]
    FROM [dbo].[tblContractBill] b
    LEFT JOIN [dbo].[tblCustomers] c ON c.[strCustName] = b.[strCustName]
    ORDER BY b.[strContDocID];
END
GO

CREATE PROCEDURE [dbo].[prContractBillInvoice_Select]
    @strContDocID nvarchar(100)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[tblContractBill] WHERE [strContDocID] = @strContDocID;
END
GO

-- The invoice as it stands for an update run (its lines follow as a second result).
CREATE PROCEDURE [dbo].[prContractBillInvoiceUpdate_Select]
    @strContDocID nvarchar(100)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[tblContractBill] WHERE [strContDocID] = @strContDocID;
    SELECT * FROM [dbo].[tblContractBillDT] WHERE [strContDocID] = @strContDocID ORDER BY [intLineNo];
END
GO

CREATE PROCEDURE [dbo].[prContractBillInvoice_Search]
    @strContDocID nvarchar(100) = NULL,
    @strOrdDocID nvarchar(100) = NULL,
    @strContBillType nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[tblContractBill]
    WHERE (@strContDocID IS NULL OR [strContDocID] = @strContDocID)
      AND (@strOrdDocID IS NULL OR [strOrdDocID] = @strOrdDocID)
      AND (@strContBillType IS NULL OR [strContBillType] = @strContBillType)
    ORDER BY [strContDocID];
END
GO

CREATE PROCEDURE [dbo].[prContractBillInvoice_Delete]
    @strContDocID nvarchar(100)
AS
BEGIN
    DELETE FROM [dbo].[tblContractBillDT] WHERE [strContDocID] = @strContDocID;
    DELETE FROM [dbo].[tblContractBill] WHERE [strContDocID] = @strContDocID;
END
GO

CREATE PROCEDURE [dbo].[prContractBillInvoice_GetTotalProcessCount]
    @strContDocID nvarchar(100)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT CAST(ISNULL(MAX([intTotalProcessCount]), 0) AS int) FROM [dbo].[tblContractBill] WHERE [strContDocID] = @strContDocID;
END
GO

-- A customer's contract billing invoices and their lines.
CREATE PROCEDURE [dbo].[prContractBillEnquiries_Select]
    @strCustName nvarchar(255)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[tblContractBill] WHERE [strCustName] = @strCustName ORDER BY [strContDocID];
    SELECT d.* FROM [dbo].[tblContractBillDT] d INNER JOIN [dbo].[tblContractBill] b ON b.[strContDocID] = d.[strContDocID]
    WHERE b.[strCustName] = @strCustName ORDER BY d.[strContDocID], d.[intLineNo];
END
GO

-- Keeps a revision copy of the invoice header (next revision number per document).
CREATE PROCEDURE [dbo].[prContractBillInvoiceDocREV_Save]
    @SQDocNumber nvarchar(100),
    @SQlngRevID bigint = NULL,
    @SQintModule int = NULL
AS
BEGIN
    DECLARE @intRev int = (SELECT ISNULL(MAX([intRevisionNumber]), 0) + 1 FROM [dbo].[tblInvoiceDocREV] WHERE [strInvDocID] = @SQDocNumber);
    INSERT INTO [dbo].[tblInvoiceDocREV] ([dteSystemDate], [strUserName], [strInvDocID], [intRevisionNumber], [intModule], [lngEntID], [strCustName], [strCurrency],
        [decExchange], [strTerm], [strSubFormated], [decSubTotal], [strVATFormatted], [decVAT], [strTotFormatted], [decTotal], [dteJournalDate], [strShipTo],
        [strReference], [strNotes], [bitPrinted], [bitEmailed], [strSalesName], [strAddInfo], [bitIsForeign], [decSubTotalF], [decVATF], [decTotalF],
        [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], [strField11], [strField12],
        [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [strContractTo], [strContBillType],
        [blnAllowAnnualIncrease], [intContractPriceIncrease], [bitInactive], [strOrdDocID], [strPaidBy], [decDeliveryCost], [dteRevisionDate])
    SELECT [dteSystemDate], [strUserName], [strContDocID], @intRev, @SQintModule, @SQlngRevID, [strCustName], [strCurrency],
        [decExchange], [strTerm], [strSubFormated], [decSubTotal], [strVATFormatted], [decVAT], [strTotFormatted], [decTotal], [dteJournalDate], [strShipTo],
        [strReference], [strNotes], [bitPrinted], [bitEmailed], [strSalesName], [strAddInfo], [bitIsForeign], [decSubTotalF], [decVATF], [decTotalF],
        [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], [strField11], [strField12],
        [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [strContractTo], [strContBillType],
        [blnAllowAnnualIncrease], [intContractPriceIncrease], [bitInactive], [strOrdDocID], [strPaidBy], [decDeliveryCost], GETDATE()
    FROM [dbo].[tblContractBill] WHERE [strContDocID] = @SQDocNumber;
    UPDATE [dbo].[tblContractBill] SET [intRevisionNumber] = @intRev WHERE [strContDocID] = @SQDocNumber;
END
GO

-- ===================== GL accounts: merge, renumbering, legend, budgets (010 DAL, DAL.2.4, DAL.30, DAL.32) =====================
-- Rows back when the merge would lose department figures: a department the "from" account
-- carries that the "to" account does not.
CREATE PROCEDURE [dbo].[prAccountsMerge_ValidateDept]
    @SQintGLNumberFrom nvarchar(50),
    @SQintGLNumberTo nvarchar(50)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT f.[intDept] FROM [dbo].[tblAccountsDept] f
    WHERE f.[intGLNumber] = @SQintGLNumberFrom
      AND NOT EXISTS (SELECT 1 FROM [dbo].[tblAccountsDept] t WHERE t.[intGLNumber] = @SQintGLNumberTo AND t.[intDept] = f.[intDept]);
END
GO

-- Moves everything posted to the "from" account onto the "to" account, adds its balances and
-- budgets to the "to" account, and removes the "from" account.
CREATE PROCEDURE [dbo].[prAccounts_Merge]
    @SQintGLNumberFrom nvarchar(50),
    @SQintGLNumberTo nvarchar(50),
    @SQstrGLDescTo nvarchar(255) = NULL
AS
BEGIN
    UPDATE t SET
        [decOpenBalance] = ISNULL(t.[decOpenBalance], 0) + ISNULL(f.[decOpenBalance], 0),
        [decBalance] = ISNULL(t.[decBalance], 0) + ISNULL(f.[decBalance], 0),
        [decLYOpenBalance] = ISNULL(t.[decLYOpenBalance], 0) + ISNULL(f.[decLYOpenBalance], 0),
        [decLYEndBalance] = ISNULL(t.[decLYEndBalance], 0) + ISNULL(f.[decLYEndBalance], 0),
        [decOpenBalanceF] = ISNULL(t.[decOpenBalanceF], 0) + ISNULL(f.[decOpenBalanceF], 0),
        [decBalanceF] = ISNULL(t.[decBalanceF], 0) + ISNULL(f.[decBalanceF], 0),
        [strDesc] = ISNULL(@SQstrGLDescTo, t.[strDesc]),
        [bitUsed] = CASE WHEN ISNULL(t.[bitUsed], 0) = 1 OR ISNULL(f.[bitUsed], 0) = 1 THEN 1 ELSE 0 END
    FROM [dbo].[tblAccounts] t
    INNER JOIN [dbo].[tblAccounts] f ON f.[intGLNumber] = @SQintGLNumberFrom
    WHERE t.[intGLNumber] = @SQintGLNumberTo;
    UPDATE [dbo].[tblJournalEnt] SET [intGLNumber] = @SQintGLNumberTo WHERE [intGLNumber] = @SQintGLNumberFrom;
    UPDATE [dbo].[tblJournalEntLY] SET [intGLNumber] = @SQintGLNumberTo WHERE [intGLNumber] = @SQintGLNumberFrom;
    UPDATE [dbo].[tblJournalEntHist] SET [intGLNumber] = @SQintGLNumberTo WHERE [intGLNumber] = @SQintGLNumberFrom;
    UPDATE t SET [decBalance] = ISNULL(t.[decBalance], 0) + ISNULL(f.[decBalance], 0)
    FROM [dbo].[tblAccountsDept] t
    INNER JOIN [dbo].[tblAccountsDept] f ON f.[intGLNumber] = @SQintGLNumberFrom AND f.[intDept] = t.[intDept]
    WHERE t.[intGLNumber] = @SQintGLNumberTo;
    DELETE FROM [dbo].[tblAccountsDept] WHERE [intGLNumber] = @SQintGLNumberFrom
        AND [intDept] IN (SELECT [intDept] FROM [dbo].[tblAccountsDept] WHERE [intGLNumber] = @SQintGLNumberTo);
    UPDATE [dbo].[tblAccountsDept] SET [intGLNumber] = @SQintGLNumberTo WHERE [intGLNumber] = @SQintGLNumberFrom;
    IF EXISTS (SELECT 1 FROM [dbo].[tblAcctBudgets] WHERE [intGLNumber] = @SQintGLNumberTo)
    BEGIN
        UPDATE t SET [decPeriod1] = ISNULL(t.[decPeriod1], 0) + ISNULL(f.[decPeriod1], 0), [decPeriod2] = ISNULL(t.[decPeriod2], 0) + ISNULL(f.[decPeriod2], 0),
            [decPeriod3] = ISNULL(t.[decPeriod3], 0) + ISNULL(f.[decPeriod3], 0), [decPeriod4] = ISNULL(t.[decPeriod4], 0) + ISNULL(f.[decPeriod4], 0),
            [decPeriod5] = ISNULL(t.[decPeriod5], 0) + ISNULL(f.[decPeriod5], 0), [decPeriod6] = ISNULL(t.[decPeriod6], 0) + ISNULL(f.[decPeriod6], 0),
            [decPeriod7] = ISNULL(t.[decPeriod7], 0) + ISNULL(f.[decPeriod7], 0), [decPeriod8] = ISNULL(t.[decPeriod8], 0) + ISNULL(f.[decPeriod8], 0),
            [decPeriod9] = ISNULL(t.[decPeriod9], 0) + ISNULL(f.[decPeriod9], 0), [decPeriod10] = ISNULL(t.[decPeriod10], 0) + ISNULL(f.[decPeriod10], 0),
            [decPeriod11] = ISNULL(t.[decPeriod11], 0) + ISNULL(f.[decPeriod11], 0), [decPeriod12] = ISNULL(t.[decPeriod12], 0) + ISNULL(f.[decPeriod12], 0)
        FROM [dbo].[tblAcctBudgets] t
        INNER JOIN [dbo].[tblAcctBudgets] f ON f.[intGLNumber] = @SQintGLNumberFrom
        WHERE t.[intGLNumber] = @SQintGLNumberTo;
        DELETE FROM [dbo].[tblAcctBudgets] WHERE [intGLNumber] = @SQintGLNumberFrom;
    END
    ELSE
        UPDATE [dbo].[tblAcctBudgets] SET [intGLNumber] = @SQintGLNumberTo WHERE [intGLNumber] = @SQintGLNumberFrom;
    DELETE FROM [dbo].[tblAccountsSec] WHERE [intGLNumber] = @SQintGLNumberFrom;
    DELETE FROM [dbo].[tblAccounts] WHERE [intGLNumber] = @SQintGLNumberFrom;
END
GO

-- The company schema holds no constraints on account-number columns, so renumbering has none
-- to drop or put back.
CREATE PROCEDURE [dbo].[prAccountNumberRelatedConstraint_Drop]
AS
BEGIN
    SET NOCOUNT ON;
END
GO

CREATE PROCEDURE [dbo].[prAccountNumberRelatedConstraint_Add]
AS
BEGIN
    SET NOCOUNT ON;
END
GO

-- Account number ranges per account type.
CREATE PROCEDURE [dbo].[SQLoadAccountLegend]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT l.[intAccType], t.[strAcctType], l.[intGLNumberFrom], l.[intGLNumberTo]
    FROM [dbo].[tblAccountsLegend] l
    LEFT JOIN [dbo].[tblAccountType] t ON t.[intAcctTypeID] = l.[intAccType]
    ORDER BY l.[intAccType];
END
GO

-- Budgets per account (12 periods) with the account's description.
CREATE PROCEDURE [dbo].[GetAllGLBudgets]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT b.[intGLNumber], a.[strDesc], b.[decPeriod1], b.[decPeriod2], b.[decPeriod3], b.[decPeriod4], b.[decPeriod5], b.[decPeriod6],
        b.[decPeriod7], b.[decPeriod8], b.[decPeriod9], b.[decPeriod10], b.[decPeriod11], b.[decPeriod12],
        ISNULL(b.[decPeriod1], 0) + ISNULL(b.[decPeriod2], 0) + ISNULL(b.[decPeriod3], 0) + ISNULL(b.[decPeriod4], 0) + ISNULL(b.[decPeriod5], 0) + ISNULL(b.[decPeriod6], 0)
        + ISNULL(b.[decPeriod7], 0) + ISNULL(b.[decPeriod8], 0) + ISNULL(b.[decPeriod9], 0) + ISNULL(b.[decPeriod10], 0) + ISNULL(b.[decPeriod11], 0) + ISNULL(b.[decPeriod12], 0) AS [decTotal]
    FROM [dbo].[tblAcctBudgets] b
    LEFT JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = b.[intGLNumber]
    ORDER BY b.[intGLNumber];
END
GO

-- Budgets per account and department.
CREATE PROCEDURE [dbo].[GetAllDeptBudgets]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT b.[intGLNumber], a.[strDesc], b.[intDept], d.[strDesc] AS [strDeptDesc], b.[decPeriod1], b.[decPeriod2], b.[decPeriod3], b.[decPeriod4], b.[decPeriod5], b.[decPeriod6],
        b.[decPeriod7], b.[decPeriod8], b.[decPeriod9], b.[decPeriod10], b.[decPeriod11], b.[decPeriod12],
        ISNULL(b.[decPeriod1], 0) + ISNULL(b.[decPeriod2], 0) + ISNULL(b.[decPeriod3], 0) + ISNULL(b.[decPeriod4], 0) + ISNULL(b.[decPeriod5], 0) + ISNULL(b.[decPeriod6], 0)
        + ISNULL(b.[decPeriod7], 0) + ISNULL(b.[decPeriod8], 0) + ISNULL(b.[decPeriod9], 0) + ISNULL(b.[decPeriod10], 0) + ISNULL(b.[decPeriod11], 0) + ISNULL(b.[decPeriod12], 0) AS [decTotal]
    FROM [dbo].[tblAccountsDeptB] b
    LEFT JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = b.[intGLNumber]
    LEFT JOIN [dbo].[tblDepartments] d ON d.[intDept] = b.[intDept]
    ORDER BY b.[intGLNumber], b.[intDept];
END
GO

-- A journal that has been reversed is no longer waiting to be reversed.
CREATE PROCEDURE [dbo].[UpdateReverseFlgJournal]
    @JournalIds bigint
AS
BEGIN
    UPDATE [dbo].[tblJournal] SET [bitIstobeReversed] = 0 WHERE [lngJourID] = @JournalIds;
END
GO

-- ===================== Inventory: categories, items, images, bins, sales BOMs =====================
CREATE PROCEDURE [dbo].[prInvCategory_DeleteSubCategoryByCategory]
    @SQstrCategory nvarchar(100),
    @SQstrParentCategory nvarchar(100)
AS
BEGIN
    DELETE FROM [dbo].[tblInvGroupSubCat] WHERE [strParentSubCategory] = @SQstrCategory AND [strParentCategory] = @SQstrParentCategory;
    DELETE FROM [dbo].[tblInvSubCat] WHERE [strCategory] = @SQstrCategory AND [strParentCategory] = @SQstrParentCategory;
END
GO

CREATE PROCEDURE [dbo].[prInvCategory_DeleteSubCategoryGroupByCategory]
    @SQstrCategory nvarchar(100),
    @SQstrParentSubCategory nvarchar(100),
    @SQstrParentCategory nvarchar(100)
AS
BEGIN
    DELETE FROM [dbo].[tblInvGroupSubCat] WHERE [strCategory] = @SQstrCategory AND [strParentSubCategory] = @SQstrParentSubCategory AND [strParentCategory] = @SQstrParentCategory;
END
GO

CREATE PROCEDURE [dbo].[prInventory_SelectAll]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.* FROM [dbo].[tblInv] t ORDER BY t.[strPartNumber];
END
GO

CREATE PROCEDURE [dbo].[prInvImg_Search]
    @Image_ID int = NULL,
    @strPartNumber nvarchar(100) = NULL,
    @bitDefaultImage bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [Image_ID], [strPartNumber], [imgData], CAST(ISNULL([bitDefaultImage], 0) AS bigint) AS [bitDefaultImage]
    FROM [dbo].[tblInvImg]
    WHERE (@Image_ID IS NULL OR [Image_ID] = @Image_ID)
      AND (@strPartNumber IS NULL OR [strPartNumber] = @strPartNumber)
      AND (@bitDefaultImage IS NULL OR ISNULL([bitDefaultImage], 0) = @bitDefaultImage)
    ORDER BY [Image_ID];
END
GO

-- Bins of a location for the bin report set-up, searched on code and description.
CREATE PROCEDURE [dbo].[prRptGetBinItemsForSetup]
    @SQstrLocName nvarchar(255),
    @SQstrSearch nvarchar(255) = NULL,
    @SQbitIncludeInActive bit = 0,
    @SQbitItem bit = 1
AS
BEGIN
    SET NOCOUNT ON;
    SELECT b.[lngId] AS [lngBinId], b.[strBinCode], b.[strDescription]
    FROM [dbo].[tblInvLocBin] b
    WHERE b.[strLocName] = @SQstrLocName
      AND (ISNULL(@SQbitIncludeInActive, 0) = 1 OR ISNULL(b.[bitInactive], 0) = 0)
      AND (@SQstrSearch IS NULL OR b.[strBinCode] LIKE '%' + @SQstrSearch + '%' OR b.[strDescription] LIKE '%' + @SQstrSearch + '%')
    ORDER BY b.[strBinCode];
END
GO

-- Items on hand per bin of a location: bin id, part number, item description, bin code, on hand,
-- bin description. @SQstrSearch is the comma list chosen (part numbers when @SQbitItem, else bin
-- codes); as at a past date the quantities moved since are taken back off.
CREATE PROCEDURE [dbo].[prRptGetBinLocationItemsByBinByItem]
    @SQstrLocName nvarchar(255),
    @SQstrSearch nvarchar(max) = NULL,
    @SQdteDate datetime = NULL,
    @SQbitSynopsis bit = 0,
    @SQbitItem bit = 1
AS
BEGIN
    SET NOCOUNT ON;
    SELECT b.[lngId] AS [lngBinId], e.[strPartNumber], i.[strDesc], b.[strBinCode],
        ISNULL(e.[decOnHand], 0) - CASE WHEN ISNULL(@SQbitSynopsis, 0) = 1 THEN ISNULL((SELECT SUM(ISNULL(d.[decQty], 0)) FROM [dbo].[tblInvTrackingDTBin] d
            INNER JOIN [dbo].[tblInvTrackingDT] td ON td.[lngInvTrackId] = d.[lngInvTrackId] AND td.[intLineNo] = d.[intLineNo]
            INNER JOIN [dbo].[tblInvTracking] tr ON tr.[lngInvTrackID] = d.[lngInvTrackId]
            WHERE td.[strPartNumber] = e.[strPartNumber] AND d.[lngBinId] = e.[lngBinId] AND tr.[dteJournalDate] > @SQdteDate), 0) ELSE 0 END AS [decOnHand],
        b.[strDescription]
    FROM [dbo].[tblInvExtBin] e
    INNER JOIN [dbo].[tblInvLocBin] b ON b.[lngId] = e.[lngBinId]
    LEFT JOIN [dbo].[tblInv] i ON i.[strPartNumber] = e.[strPartNumber]
    WHERE e.[strLocName] = @SQstrLocName
      AND (@SQstrSearch IS NULL OR @SQstrSearch = ''
           OR (ISNULL(@SQbitItem, 1) = 1 AND e.[strPartNumber] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQstrSearch, ',')))
           OR (ISNULL(@SQbitItem, 1) = 0 AND b.[strBinCode] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQstrSearch, ','))))
    ORDER BY CASE WHEN ISNULL(@SQbitItem, 1) = 1 THEN e.[strPartNumber] ELSE b.[strBinCode] END, b.[strBinCode];
END
GO

-- Component lines kept with a sales document (SI invoices/credit notes, SO/QU/QS orders and
-- quotes, DA delivery advices, SP pick tickets).
CREATE PROCEDURE [dbo].[prSalesBOM_Save]
    @SQstrInvDocId nvarchar(100),
    @SQintLineNo int = 0,
    @SQintMainLineNo int = 0,
    @SQstrPartNumber nvarchar(100),
    @SQstrLocation nvarchar(255) = NULL,
    @SQdecQty decimal(19,4) = 0,
    @SQlngBinId bigint = NULL,
    @SQstrTransactionType nvarchar(10),
    @SQdecBOMQty decimal(19,4) = 0,
    @SQdecGLCalc decimal(19,4) = 0
AS
BEGIN
    IF @SQstrTransactionType = 'SI'
        INSERT INTO [dbo].[tblInvoiceDocDTBOM] ([strInvDocID], [intLineNo], [intMainLineNo], [strPartItemNumber], [strLocation], [decQty], [lngBinId], [decBOMQty], [decGLCalc])
        VALUES (@SQstrInvDocId, @SQintLineNo, @SQintMainLineNo, @SQstrPartNumber, @SQstrLocation, @SQdecQty, @SQlngBinId, @SQdecBOMQty, @SQdecGLCalc);
    ELSE IF @SQstrTransactionType = 'DA'
        INSERT INTO [dbo].[tblOrderDocDADTBOM] ([strOrdDocDAID], [intLineNo], [intMainLineNo], [strPartItemNumber], [strLocName], [decQty], [lngBinId], [decBOMQty], [decGLCalc])
        VALUES (@SQstrInvDocId, @SQintLineNo, @SQintMainLineNo, @SQstrPartNumber, @SQstrLocation, @SQdecQty, @SQlngBinId, @SQdecBOMQty, @SQdecGLCalc);
    ELSE IF @SQstrTransactionType = 'SP'
        INSERT INTO [dbo].[tblPickTicketsDTBOM] ([strPkTkDocId], [intLineNo], [intMainLineNo], [strPartItemNumber], [strLocName], [decQty], [lngBinId], [decBOMQty], [decGLCalc])
        VALUES (@SQstrInvDocId, @SQintLineNo, @SQintMainLineNo, @SQstrPartNumber, @SQstrLocation, @SQdecQty, @SQlngBinId, @SQdecBOMQty, @SQdecGLCalc);
    ELSE
        INSERT INTO [dbo].[tblOrderDocDTBOM] ([strOrdDocID], [strDocType], [intLineNo], [intMainLineNo], [strPartItemNumber], [strLocName], [decQty], [lngBinId], [decBOMQty], [decGLCalc])
        VALUES (@SQstrInvDocId, @SQstrTransactionType, @SQintLineNo, @SQintMainLineNo, @SQstrPartNumber, @SQstrLocation, @SQdecQty, @SQlngBinId, @SQdecBOMQty, @SQdecGLCalc);
END
GO

CREATE PROCEDURE [dbo].[prSalesBOM_Delete]
    @SQstrInvDocId nvarchar(100),
    @SQstrTransactionType nvarchar(10)
AS
BEGIN
    IF @SQstrTransactionType = 'SI'
        DELETE FROM [dbo].[tblInvoiceDocDTBOM] WHERE [strInvDocID] = @SQstrInvDocId;
    ELSE IF @SQstrTransactionType = 'DA'
        DELETE FROM [dbo].[tblOrderDocDADTBOM] WHERE [strOrdDocDAID] = @SQstrInvDocId;
    ELSE IF @SQstrTransactionType = 'SP'
        DELETE FROM [dbo].[tblPickTicketsDTBOM] WHERE [strPkTkDocId] = @SQstrInvDocId;
    ELSE
        DELETE FROM [dbo].[tblOrderDocDTBOM] WHERE [strOrdDocID] = @SQstrInvDocId AND ISNULL([strDocType], @SQstrTransactionType) = @SQstrTransactionType;
END
GO

-- An item's components (with its bin at the location and its selling price on the price list),
-- or, given a document, the component lines saved with it.
CREATE PROCEDURE [dbo].[prItemBOM_SelectAll]
    @SQstrPartNumber nvarchar(100) = NULL,
    @SQstrLocName nvarchar(255) = NULL,
    @SQintLineNo int = 0,
    @SQGPCalcLPP int = 0,
    @SQGPCalcInvLevel int = 0,
    @SQPricelist nvarchar(100) = NULL,
    @SQstrDocId nvarchar(100) = NULL,
    @SQstrDocType nvarchar(10) = NULL,
    @SQDocDate datetime = NULL,
    @SQdteDocDate datetime = NULL
AS
BEGIN
    SET NOCOUNT ON;
    CREATE TABLE #bom ([strPartNumber] nvarchar(100), [strDocId] nvarchar(100), [intLineNo] int, [intMainLineNo] int, [strItemPartNumber] nvarchar(100),
        [strLocName] nvarchar(255), [decBOMQty] decimal(19,4), [decQty] decimal(19,4), [lngBinId] bigint, [decGLCalc] decimal(19,4));
    IF @SQstrDocId IS NOT NULL AND @SQstrDocId <> ''
    BEGIN
        IF @SQstrDocType = 'SI'
            INSERT INTO #bom SELECT NULL, [strInvDocID], [intLineNo], [intMainLineNo], [strPartItemNumber], [strLocation], [decBOMQty], [decQty], [lngBinId], [decGLCalc]
            FROM [dbo].[tblInvoiceDocDTBOM] WHERE [strInvDocID] = @SQstrDocId;
        ELSE IF @SQstrDocType = 'DA'
            INSERT INTO #bom SELECT NULL, [strOrdDocDAID], [intLineNo], [intMainLineNo], [strPartItemNumber], [strLocName], [decBOMQty], [decQty], [lngBinId], [decGLCalc]
            FROM [dbo].[tblOrderDocDADTBOM] WHERE [strOrdDocDAID] = @SQstrDocId;
        ELSE IF @SQstrDocType = 'SP'
            INSERT INTO #bom SELECT NULL, [strPkTkDocId], [intLineNo], [intMainLineNo], [strPartItemNumber], [strLocName], [decBOMQty], [decQty], [lngBinId], [decGLCalc]
            FROM [dbo].[tblPickTicketsDTBOM] WHERE [strPkTkDocId] = @SQstrDocId;
        ELSE
            INSERT INTO #bom SELECT NULL, [strOrdDocID], [intLineNo], [intMainLineNo], [strPartItemNumber], [strLocName], [decBOMQty], [decQty], [lngBinId], [decGLCalc]
            FROM [dbo].[tblOrderDocDTBOM] WHERE [strOrdDocID] = @SQstrDocId AND (@SQstrDocType IS NULL OR ISNULL([strDocType], @SQstrDocType) = @SQstrDocType);
    END
    ELSE
        INSERT INTO #bom
        SELECT b.[strPartNumber], NULL, ISNULL(@SQintLineNo, 0), ISNULL(@SQintLineNo, 0), b.[strPartItemNumber], ISNULL(b.[strLocName], @SQstrLocName),
            ISNULL(b.[intQtyToUse], 0), ISNULL(b.[intQtyToUse], 0),
            (SELECT TOP 1 x.[lngBinId] FROM [dbo].[tblInvExtBin] x WHERE x.[strPartNumber] = b.[strPartItemNumber] AND x.[strLocName] = ISNULL(b.[strLocName], @SQstrLocName) ORDER BY ISNULL(x.[bitDefault], 0) DESC),
            0
        FROM [dbo].[tblInvBOM] b
        WHERE b.[strPartNumber] = @SQstrPartNumber AND (@SQstrLocName IS NULL OR b.[strLocName] IS NULL OR b.[strLocName] = @SQstrLocName);
    SELECT ISNULL(m.[strPartNumber], '') AS [strPartNumber], mi.[strDesc], m.[strDocId], m.[lngBinId], lb.[strBinCode], m.[intLineNo], m.[decBOMQty], m.[decQty],
        m.[strItemPartNumber], ci.[strDesc] AS [strItemPartNumDesc], m.[intMainLineNo], ISNULL(ci.[bitAutoBuild], 0) AS [bitAutoBuildSameLoc],
        ISNULL(m.[decGLCalc], 0) AS [GPCalc], ci.[strSellUnit] AS [strUOM],
        (SELECT TOP 1 p.[decMarkupPrice] FROM [dbo].[tblPricelistsItems] p WHERE p.[strPartNumber] = m.[strItemPartNumber] AND p.[strPriceLevel] = @SQPricelist) AS [decSelling],
        m.[strLocName]
    FROM #bom m
    LEFT JOIN [dbo].[tblInv] mi ON mi.[strPartNumber] = m.[strPartNumber]
    LEFT JOIN [dbo].[tblInv] ci ON ci.[strPartNumber] = m.[strItemPartNumber]
    LEFT JOIN [dbo].[tblInvLocBin] lb ON lb.[lngId] = m.[lngBinId]
    ORDER BY m.[intMainLineNo], m.[intLineNo];
END
GO

-- ===================== Conversion import (001 frmImportPastelConvWizard, 010 DAL.34) =====================
-- The wizard fills the tblUtility* tables from the lists the user mapped; these procedures take
-- them into the company and return the counts the wizard shows.
CREATE TABLE [dbo].[tblUtilityInvCat] (
    [strCategory] nvarchar(50) NOT NULL,
    [strDesc] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblUtilityInvLoc] (
    [strLocName] nvarchar(255) NOT NULL,
    [strDesc] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblUtilityInv] (
    [strPartNumber] nvarchar(50) NOT NULL,
    [strDesc] nvarchar(500) NULL,
    [intType] tinyint NULL,
    [strAcctSet] nvarchar(100) NULL,
    [strCategory] nvarchar(100) NULL,
    [strBarCode] nvarchar(300) NULL,
    [strBuyUnit] nvarchar(100) NULL,
    [strStockUnit] nvarchar(100) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [strField1] nvarchar(100) NULL,
    [strField2] nvarchar(100) NULL,
    [strField3] nvarchar(100) NULL,
    [strField4] nvarchar(100) NULL,
    [strField5] nvarchar(100) NULL,
    [strField6] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[tblUtilityTaxCodeExt] (
    [strTaxCode] nvarchar(100) NOT NULL,
    [strTaxName] nvarchar(255) NULL,
    [intAllowedJournals] int NULL,
    [intStatus] int NULL,
    [decRate] decimal(19,4) NULL DEFAULT 0,
    [bitIncluded] bit NULL DEFAULT 0,
    [bitRefundable] bit NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblUtilityTaxCodesMap] (
    [strTaxCode] nvarchar(100) NOT NULL,
    [strTaxName] nvarchar(255) NULL,
    [decRate] decimal(19,4) NULL DEFAULT 0,
    [bitExclusive] bit NULL DEFAULT 0,
    [strTaxCodeSales] nvarchar(100) NULL,
    [strTaxCodePurchases] nvarchar(100) NULL
)
GO

CREATE PROCEDURE [dbo].[prConv_Inventory_Insert]
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @cat int, @loc int, @inv int;
    INSERT INTO [dbo].[tblInvCat] ([strCategory], [strDesc], [bitInactive])
    SELECT u.[strCategory], u.[strDesc], 0 FROM [dbo].[tblUtilityInvCat] u
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblInvCat] c WHERE c.[strCategory] = u.[strCategory]);
    SET @cat = @@ROWCOUNT;
    INSERT INTO [dbo].[tblInvLoc] ([strLocName], [strDesc], [intType], [bitDefault])
    SELECT u.[strLocName], u.[strDesc], 1, 0 FROM [dbo].[tblUtilityInvLoc] u
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblInvLoc] l WHERE l.[strLocName] = u.[strLocName]);
    SET @loc = @@ROWCOUNT;
    INSERT INTO [dbo].[tblInv] ([strPartNumber], [strDesc], [intType], [strAcctSet], [strCategory], [strBarCode], [strBuyUnit], [strStockUnit], [decBuyToStock],
        [bitInactive], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [dteLastUpdated])
    SELECT u.[strPartNumber], u.[strDesc], u.[intType], u.[strAcctSet], u.[strCategory], u.[strBarCode], u.[strBuyUnit], u.[strStockUnit], 1,
        ISNULL(u.[bitInactive], 0), u.[strField1], u.[strField2], u.[strField3], u.[strField4], u.[strField5], u.[strField6], GETDATE()
    FROM [dbo].[tblUtilityInv] u
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblInv] i WHERE i.[strPartNumber] = u.[strPartNumber]);
    SET @inv = @@ROWCOUNT;
    INSERT INTO [dbo].[tblInvExt] ([strPartNumber], [strLocName])
    SELECT u.[strPartNumber], l.[strLocName] FROM [dbo].[tblUtilityInv] u CROSS JOIN [dbo].[tblUtilityInvLoc] l
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblInvExt] e WHERE e.[strPartNumber] = u.[strPartNumber] AND e.[strLocName] = l.[strLocName]);
    SELECT @cat AS [intINVCATRecCount], @loc AS [intINVLOCRecCount], @inv AS [intINVRecCount];
END
GO

CREATE PROCEDURE [dbo].[prConv_SalesPersons_Insert]
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblSalesPersons] ([strSalesName], [bitInactive])
    SELECT u.[strSalesName], ISNULL(u.[bitInactive], 0) FROM [dbo].[tblUtilitySalesPersons] u
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblSalesPersons] s WHERE s.[strSalesName] = u.[strSalesName]);
    SELECT @@ROWCOUNT AS [intSPRecCount];
END
GO

-- Tax definitions and codes from the wizard's lists; a mapped code not given in full becomes a
-- code of the definition @Name, taxable when it has a rate, else non-taxable (exempt when the
-- mapped code was marked exclusive with no rate).
CREATE PROCEDURE [dbo].[prConv_TaxCodes_Insert]
    @Name nvarchar(255),
    @Taxable int,
    @Exempt int,
    @NonTaxable int
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[tblTaxDef] ([strTaxName], [intPurchAcct], [intSalesAcct], [dteSystemDate])
    SELECT u.[strTaxName], u.[intPurchAcct], u.[intSalesAcct], GETDATE() FROM [dbo].[tblUtilityTaxDef] u
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblTaxDef] d WHERE d.[strTaxName] = u.[strTaxName]);
    INSERT INTO [dbo].[tblTaxCodes] ([strTaxCode], [strDescription], [intAllowedJournals])
    SELECT u.[strTaxCode], MAX(u.[strTaxName]), MAX(u.[intAllowedJournals]) FROM [dbo].[tblUtilityTaxCodeExt] u
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblTaxCodes] c WHERE c.[strTaxCode] = u.[strTaxCode])
    GROUP BY u.[strTaxCode];
    INSERT INTO [dbo].[tblTaxCodeExt] ([strTaxCode], [strTaxName], [decRate], [bitIncluded], [intStatus])
    SELECT u.[strTaxCode], u.[strTaxName], ISNULL(u.[decRate], 0), ISNULL(u.[bitIncluded], 0), u.[intStatus] FROM [dbo].[tblUtilityTaxCodeExt] u
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblTaxCodeExt] e WHERE e.[strTaxCode] = u.[strTaxCode] AND e.[strTaxName] = u.[strTaxName]);
    INSERT INTO [dbo].[tblTaxCodes] ([strTaxCode], [strDescription])
    SELECT m.[strTaxCode], MAX(m.[strTaxName]) FROM [dbo].[tblUtilityTaxCodesMap] m
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblTaxCodes] c WHERE c.[strTaxCode] = m.[strTaxCode])
    GROUP BY m.[strTaxCode];
    INSERT INTO [dbo].[tblTaxCodeExt] ([strTaxCode], [strTaxName], [decRate], [bitIncluded], [intStatus])
    SELECT m.[strTaxCode], @Name, ISNULL(m.[decRate], 0), CASE WHEN ISNULL(m.[bitExclusive], 0) = 1 THEN 0 ELSE 1 END,
        CASE WHEN ISNULL(m.[decRate], 0) <> 0 THEN @Taxable WHEN ISNULL(m.[bitExclusive], 0) = 1 THEN @Exempt ELSE @NonTaxable END
    FROM [dbo].[tblUtilityTaxCodesMap] m
    WHERE NOT EXISTS (SELECT 1 FROM [dbo].[tblTaxCodeExt] e WHERE e.[strTaxCode] = m.[strTaxCode]);
    SELECT COUNT(*) AS [intTAXRecCount] FROM [dbo].[tblTaxCodes];
END
GO

-- ===================== Search grids (010 DAL.17, 009 SearchGrid) =====================
-- Customers for the picker grid: active only when IsActive, only with open orders / balances when asked.
-- One page (PageIndex from 1) in the order of the column OrderByField names, then TotalRows.
CREATE PROCEDURE [dbo].[prGetGridCustomer]
    @PageIndex int = 1,
    @PageSize int = 50,
    @OrderByField nvarchar(100) = NULL,
    @Asc bit = 1,
    @SearchText nvarchar(255) = NULL,
    @IsActive bit = 0,
    @IsOnlyOrders bit = 0,
    @IsOnlyBalances bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @orderBy nvarchar(300) = QUOTENAME(ISNULL(NULLIF(@OrderByField, ''), 'strCustName')) + CASE WHEN ISNULL(@Asc, 1) = 1 THEN ' ASC' ELSE ' DESC' END;
    SELECT c.[strCustName], ISNULL(c.[strCustDesc], '') AS [strCustDesc], ISNULL(c.[strCity], '') AS [strCity], ISNULL(c.[strPhone], '') AS [strPhone], ISNULL(c.[strField1], '') AS [strField1], ISNULL(c.[strField2], '') AS [strField2], ISNULL(c.[strField3], '') AS [strField3], ISNULL(c.[strField4], '') AS [strField4], ISNULL(c.[strField5], '') AS [strField5], ISNULL(c.[strField6], '') AS [strField6], ISNULL(c.[strCurrency], '') AS [strCurrency], CAST(ISNULL(c.[decBalDue], 0) AS decimal(19,4)) AS [decBalDue], CAST(ISNULL(c.[decBalDueF], 0) AS decimal(19,4)) AS [decBalDueF], CAST(ISNULL(c.[bitInactive], 0) AS bit) AS [bitInactive]
    INTO #grid
    FROM [dbo].[tblCustomers] c
    WHERE (ISNULL(@IsActive, 0) = 0 OR ISNULL(c.[bitInactive], 0) = 0)
      AND (ISNULL(@IsOnlyOrders, 0) = 0 OR ISNULL(c.[decOpenOrders], 0) <> 0)
      AND (ISNULL(@IsOnlyBalances, 0) = 0 OR ISNULL(c.[decBalDue], 0) <> 0)
      AND (@SearchText IS NULL OR @SearchText = '' OR c.[strCustName] LIKE '%' + @SearchText + '%' OR c.[strCustDesc] LIKE '%' + @SearchText + '%'
           OR c.[strCity] LIKE '%' + @SearchText + '%' OR c.[strPhone] LIKE '%' + @SearchText + '%');
    DECLARE @sql nvarchar(max) = N'SELECT g.* FROM (SELECT t.*, ROW_NUMBER() OVER (ORDER BY ' + @orderBy + N') AS [RowNum] FROM #grid t) g '
        + N'WHERE g.[RowNum] > (@PageIndex - 1) * @PageSize AND g.[RowNum] <= @PageIndex * @PageSize ORDER BY g.[RowNum]';
    EXEC sp_executesql @sql, N'@PageIndex int, @PageSize int', @PageIndex = @PageIndex, @PageSize = @PageSize;
    SELECT CAST(COUNT(*) AS int) AS [TotalRows] FROM #grid;
END
GO

-- Vendors for the picker grid, filtered as the customer grid.
-- One page (PageIndex from 1) in the order of the column OrderByField names, then TotalRows.
CREATE PROCEDURE [dbo].[prGetGridVendor]
    @PageIndex int = 1,
    @PageSize int = 50,
    @OrderByField nvarchar(100) = NULL,
    @Asc bit = 1,
    @SearchText nvarchar(255) = NULL,
    @IsActive bit = 0,
    @IsOnlyOrders bit = 0,
    @IsOnlyBalances bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @orderBy nvarchar(300) = QUOTENAME(ISNULL(NULLIF(@OrderByField, ''), 'strVendName')) + CASE WHEN ISNULL(@Asc, 1) = 1 THEN ' ASC' ELSE ' DESC' END;
    SELECT v.[strVendName], ISNULL(v.[strVendDesc], '') AS [strVendDesc], ISNULL(v.[strCity], '') AS [strCity], ISNULL(v.[strPhone], '') AS [strPhone], CAST(ISNULL(v.[bitInventoryVendor], 0) AS bit) AS [bitInventoryVendor], ISNULL(v.[strField1], '') AS [strField1], ISNULL(v.[strField2], '') AS [strField2], ISNULL(v.[strField3], '') AS [strField3], ISNULL(v.[strField4], '') AS [strField4], ISNULL(v.[strField5], '') AS [strField5], ISNULL(v.[strField6], '') AS [strField6], ISNULL(v.[strCurrency], '') AS [strCurrency], CAST(ISNULL(v.[decBalDue], 0) AS decimal(19,4)) AS [decBalDue], CAST(ISNULL(v.[decBalDueF], 0) AS decimal(19,4)) AS [decBalDueF], CAST(ISNULL(v.[bitInactive], 0) AS bit) AS [bitInactive]
    INTO #grid
    FROM [dbo].[tblVendors] v
    WHERE (ISNULL(@IsActive, 0) = 0 OR ISNULL(v.[bitInactive], 0) = 0)
      AND (ISNULL(@IsOnlyOrders, 0) = 0 OR ISNULL(v.[decOpenOrders], 0) <> 0)
      AND (ISNULL(@IsOnlyBalances, 0) = 0 OR ISNULL(v.[decBalDue], 0) <> 0)
      AND (@SearchText IS NULL OR @SearchText = '' OR v.[strVendName] LIKE '%' + @SearchText + '%' OR v.[strVendDesc] LIKE '%' + @SearchText + '%'
           OR v.[strCity] LIKE '%' + @SearchText + '%' OR v.[strPhone] LIKE '%' + @SearchText + '%');
    DECLARE @sql nvarchar(max) = N'SELECT g.* FROM (SELECT t.*, ROW_NUMBER() OVER (ORDER BY ' + @orderBy + N') AS [RowNum] FROM #grid t) g '
        + N'WHERE g.[RowNum] > (@PageIndex - 1) * @PageSize AND g.[RowNum] <= @PageIndex * @PageSize ORDER BY g.[RowNum]';
    EXEC sp_executesql @sql, N'@PageIndex int, @PageSize int', @PageIndex = @PageIndex, @PageSize = @PageSize;
    SELECT CAST(COUNT(*) AS int) AS [TotalRows] FROM #grid;
END
GO

-- Items for the picker grid (IsItem leaves out services, type 4); a vendor item code that matches the search comes along.
-- One page (PageIndex from 1) in the order of the column OrderByField names, then TotalRows.
CREATE PROCEDURE [dbo].[prGetGridInventory]
    @PageIndex int = 1,
    @PageSize int = 50,
    @OrderByField nvarchar(100) = NULL,
    @Asc bit = 1,
    @SearchText nvarchar(255) = NULL,
    @Inactive bit = 0,
    @IsItem bit = 0,
    @DealerToolsMode bit = 0,
    @UserName nvarchar(255) = NULL,
    @InvForecastItem bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @orderBy nvarchar(300) = QUOTENAME(ISNULL(NULLIF(@OrderByField, ''), 'strPartNumber')) + CASE WHEN ISNULL(@Asc, 1) = 1 THEN ' ASC' ELSE ' DESC' END;
    SELECT CAST(ISNULL(i.[intType], 0) AS int) AS [intType], i.[strPartNumber], ISNULL(i.[strDesc], '') AS [strDesc], CAST(ISNULL(i.[decSumAvail], 0) AS decimal(19,4)) AS [decSumAvail], ISNULL(i.[strBarCode], '') AS [strBarCode], ISNULL(i.[strBarCode2], '') AS [strBarCode2], ISNULL((SELECT TOP 1 v.[strItemCode] FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strItemCode] LIKE '%' + @SearchText + '%'), '') AS [strItemCode], ISNULL((SELECT TOP 1 v.[strItemDesc] FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strItemCode] LIKE '%' + @SearchText + '%'), '') AS [strItemDesc]
    INTO #grid
    FROM [dbo].[tblInv] i
    WHERE (ISNULL(@Inactive, 0) = 1 OR ISNULL(i.[bitInactive], 0) = 0)
      AND (ISNULL(@IsItem, 0) = 0 OR ISNULL(i.[intType], 0) <> 4)
      AND (@SearchText IS NULL OR @SearchText = '' OR i.[strPartNumber] LIKE '%' + @SearchText + '%' OR i.[strDesc] LIKE '%' + @SearchText + '%'
           OR i.[strBarCode] LIKE '%' + @SearchText + '%' OR i.[strBarCode2] LIKE '%' + @SearchText + '%'
           OR EXISTS (SELECT 1 FROM [dbo].[tblInvVend] v WHERE v.[strPartNumber] = i.[strPartNumber] AND v.[strItemCode] LIKE '%' + @SearchText + '%'));
    DECLARE @sql nvarchar(max) = N'SELECT g.* FROM (SELECT t.*, ROW_NUMBER() OVER (ORDER BY ' + @orderBy + N') AS [RowNum] FROM #grid t) g '
        + N'WHERE g.[RowNum] > (@PageIndex - 1) * @PageSize AND g.[RowNum] <= @PageIndex * @PageSize ORDER BY g.[RowNum]';
    EXEC sp_executesql @sql, N'@PageIndex int, @PageSize int', @PageIndex = @PageIndex, @PageSize = @PageSize;
    SELECT CAST(COUNT(*) AS int) AS [TotalRows] FROM #grid;
END
GO

-- The inventory master list with its quantities, filtered by category, sub-category and group.
-- One page (PageIndex from 1) in the order of the column OrderByField names, then TotalRows.
CREATE PROCEDURE [dbo].[prGetGridInventoryMaster]
    @PageIndex int = 1,
    @PageSize int = 50,
    @OrderByField nvarchar(100) = NULL,
    @Asc bit = 1,
    @SearchText nvarchar(255) = NULL,
    @Inactive bit = 0,
    @DealerToolsMode bit = 0,
    @UserName nvarchar(255) = NULL,
    @InvForecastItem bit = 0,
    @Category nvarchar(100) = NULL,
    @SubCategory nvarchar(100) = NULL,
    @Group nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @orderBy nvarchar(300) = QUOTENAME(ISNULL(NULLIF(@OrderByField, ''), 'strPartNumber')) + CASE WHEN ISNULL(@Asc, 1) = 1 THEN ' ASC' ELSE ' DESC' END;
    SELECT CAST(ISNULL(i.[intType], 0) AS int) AS [intType], i.[strPartNumber], ISNULL(i.[strDesc], '') AS [strDesc], CAST(ISNULL(i.[decSumAvail], 0) AS decimal(19,4)) AS [decSumAvail], CAST(ISNULL(i.[decSumAlloc], 0) AS decimal(19,4)) AS [decSumAlloc], CAST(ISNULL(i.[decSumOnHand], 0) AS decimal(19,4)) AS [decSumOnHand], CAST(ISNULL(i.[decSumOnOrder], 0) AS decimal(19,4)) AS [decSumOnOrder], CAST(ISNULL(i.[decSumValue], 0) AS decimal(19,4)) AS [decSumValue], CAST(ISNULL(i.[bitInactive], 0) AS bit) AS [bitInactive], CAST(ISNULL(i.[decSumManuf], 0) AS decimal(19,4)) AS [decSumManuf], ISNULL(i.[strCategory], '') AS [strCategory]
    INTO #grid
    FROM [dbo].[tblInv] i
    WHERE (ISNULL(@Inactive, 0) = 1 OR ISNULL(i.[bitInactive], 0) = 0)
      AND (@Category IS NULL OR @Category = '' OR i.[strCategory] = @Category)
      AND (@SubCategory IS NULL OR @SubCategory = '' OR i.[strSubCategory] = @SubCategory)
      AND (@Group IS NULL OR @Group = '' OR i.[strSubCategoryGroup] = @Group)
      AND (@SearchText IS NULL OR @SearchText = '' OR i.[strPartNumber] LIKE '%' + @SearchText + '%' OR i.[strDesc] LIKE '%' + @SearchText + '%' OR i.[strBarCode] LIKE '%' + @SearchText + '%');
    DECLARE @sql nvarchar(max) = N'SELECT g.* FROM (SELECT t.*, ROW_NUMBER() OVER (ORDER BY ' + @orderBy + N') AS [RowNum] FROM #grid t) g '
        + N'WHERE g.[RowNum] > (@PageIndex - 1) * @PageSize AND g.[RowNum] <= @PageIndex * @PageSize ORDER BY g.[RowNum]';
    EXEC sp_executesql @sql, N'@PageIndex int, @PageSize int', @PageIndex = @PageIndex, @PageSize = @PageSize;
    SELECT CAST(COUNT(*) AS int) AS [TotalRows] FROM #grid;
END
GO

-- Active stock items (no services) for the inventory journals picker.
-- One page (PageIndex from 1) in the order of the column OrderByField names, then TotalRows.
CREATE PROCEDURE [dbo].[prGetGridInventoryJournals]
    @PageIndex int = 1,
    @PageSize int = 50,
    @OrderByField nvarchar(100) = NULL,
    @Asc bit = 1,
    @SearchText nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @orderBy nvarchar(300) = QUOTENAME(ISNULL(NULLIF(@OrderByField, ''), 'strPartNumber')) + CASE WHEN ISNULL(@Asc, 1) = 1 THEN ' ASC' ELSE ' DESC' END;
    SELECT i.[strPartNumber], CAST(ISNULL(i.[intType], 0) AS int) AS [intType], ISNULL(i.[strDesc], '') AS [strDesc], CAST(ISNULL(i.[decSumAvail], 0) AS decimal(19,4)) AS [decSumAvail], ISNULL(i.[strBarCode], '') AS [strBarCode], ISNULL(i.[strBarCode2], '') AS [strBarCode2]
    INTO #grid
    FROM [dbo].[tblInv] i
    WHERE ISNULL(i.[bitInactive], 0) = 0 AND ISNULL(i.[intType], 0) <> 4
      AND (@SearchText IS NULL OR @SearchText = '' OR i.[strPartNumber] LIKE '%' + @SearchText + '%' OR i.[strDesc] LIKE '%' + @SearchText + '%' OR i.[strBarCode] LIKE '%' + @SearchText + '%' OR i.[strBarCode2] LIKE '%' + @SearchText + '%');
    DECLARE @sql nvarchar(max) = N'SELECT g.* FROM (SELECT t.*, ROW_NUMBER() OVER (ORDER BY ' + @orderBy + N') AS [RowNum] FROM #grid t) g '
        + N'WHERE g.[RowNum] > (@PageIndex - 1) * @PageSize AND g.[RowNum] <= @PageIndex * @PageSize ORDER BY g.[RowNum]';
    EXEC sp_executesql @sql, N'@PageIndex int, @PageSize int', @PageIndex = @PageIndex, @PageSize = @PageSize;
    SELECT CAST(COUNT(*) AS int) AS [TotalRows] FROM #grid;
END
GO

-- ===================== Inventory ageing and open values (010 DAL.18) =====================
-- Value and quantity taken in for an item (at a location, or all) up to the as-at date.
CREATE PROCEDURE [dbo].[prGetInvAgedValues]
    @SQPartNumber nvarchar(100),
    @SQAsAt datetime,
    @SQLocName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT CAST(SUM(ISNULL(d.[decValueIn], 0)) AS decimal(19,4)) AS [decSumValue], CAST(SUM(ISNULL(d.[decQtyIn], 0)) AS decimal(19,4)) AS [decSumQty]
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    WHERE d.[strPartNumber] = @SQPartNumber AND t.[dteJournalDate] <= @SQAsAt
      AND (@SQLocName IS NULL OR @SQLocName = '' OR d.[strLocName] = @SQLocName);
END
GO

-- Each receipt of the item up to the as-at date, newest first, for ageing what is on hand.
CREATE PROCEDURE [dbo].[prGetInvAgedValuesForNewAging]
    @SQPartNumber nvarchar(100),
    @SQAsAt datetime,
    @SQLocName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT t.[dteJournalDate], CAST(ISNULL(d.[decValueIn], 0) AS decimal(19,4)) AS [decValue], CAST(ISNULL(d.[decQtyIn], 0) AS decimal(19,4)) AS [decQty], d.[strLocName]
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    WHERE d.[strPartNumber] = @SQPartNumber AND t.[dteJournalDate] <= @SQAsAt AND ISNULL(d.[decQtyIn], 0) > 0
      AND (@SQLocName IS NULL OR @SQLocName = '' OR d.[strLocName] = @SQLocName)
    ORDER BY t.[dteJournalDate] DESC;
END
GO

-- Value and quantity sent out (sold, issued) up to the as-at date.
CREATE PROCEDURE [dbo].[prGetInvAgedValuesForNewAgingSalesData]
    @SQPartNumber nvarchar(100),
    @SQAsAt datetime,
    @SQLocName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT CAST(SUM(ISNULL(d.[decValueOut], 0)) AS decimal(19,4)) AS [decSumValue], CAST(SUM(ISNULL(d.[decQtyOut], 0)) AS decimal(19,4)) AS [decSumQty]
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    WHERE d.[strPartNumber] = @SQPartNumber AND t.[dteJournalDate] <= @SQAsAt
      AND (@SQLocName IS NULL OR @SQLocName = '' OR d.[strLocName] = @SQLocName);
END
GO

-- Date of the latest receipt of the item up to the as-at date.
CREATE PROCEDURE [dbo].[prGetMaxPurchaseDateForInvAgedValues]
    @SQPartNumber nvarchar(100),
    @SQAsAt datetime,
    @SQLocName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT MAX(t.[dteJournalDate])
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    WHERE d.[strPartNumber] = @SQPartNumber AND t.[dteJournalDate] <= @SQAsAt AND ISNULL(d.[decQtyIn], 0) > 0
      AND (@SQLocName IS NULL OR @SQLocName = '' OR d.[strLocName] = @SQLocName);
END
GO

CREATE PROCEDURE [dbo].[prGetOpenQtyAndValueFromInvItemAndLocation]
    @SQPartNumber nvarchar(100),
    @SQLocName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT CAST(SUM(ISNULL([decOpenValue], 0)) AS decimal(19,4)) AS [decOpenValue], CAST(SUM(ISNULL([decOpenQty], 0)) AS decimal(19,4)) AS [decOpenQty]
    FROM [dbo].[tblInvExt]
    WHERE [strPartNumber] = @SQPartNumber AND (@SQLocName IS NULL OR @SQLocName = '' OR [strLocName] = @SQLocName);
END
GO

-- How many vendor reconciliations give the reason (by its name) as their comment.
CREATE PROCEDURE [dbo].[prGetVendorReconReasonCount]
    @lngId bigint
AS
BEGIN
    SET NOCOUNT ON;
    SELECT CAST(COUNT(*) AS int) FROM [dbo].[tblVendorRecon] r
    INNER JOIN [dbo].[tblVendorReconReasons] x ON x.[strName] = CAST(r.[strComment] AS nvarchar(255))
    WHERE x.[lngId] = @lngId;
END
GO

-- ===================== Home dashboard: sales history series (010 DAL.26, 001 ucDash_Home) =====================
-- Monthly: Year, Month, Amount over the current year's journals; daily: Year, Month, Amount,
-- JournalDate between the dates given.
-- Income: income accounts (type 4), credits as positive.
CREATE PROCEDURE [dbo].[prGetSalesHistoryIncomeSeriesByMonthly]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(-ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccType] = 4
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate])
    ORDER BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]);
END
GO

CREATE PROCEDURE [dbo].[prGetSalesHistoryIncomeSeriesByDaily]
    @FromDate datetime,
    @ToDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(-ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount], CAST(j.[dteJournalDate] AS date) AS [JournalDate]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccType] = 4 AND j.[dteJournalDate] >= @FromDate AND j.[dteJournalDate] < DATEADD(day, 1, @ToDate)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]), CAST(j.[dteJournalDate] AS date)
    ORDER BY CAST(j.[dteJournalDate] AS date);
END
GO

-- CostOfSales: the cost-of-sales class.
CREATE PROCEDURE [dbo].[prGetSalesHistoryCostOfSalesSeriesByMonthly]
    @SQintAccClass int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccClass] = @SQintAccClass
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate])
    ORDER BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]);
END
GO

CREATE PROCEDURE [dbo].[prGetSalesHistoryCostOfSalesSeriesByDaily]
    @SQintAccClass int,
    @FromDate datetime,
    @ToDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount], CAST(j.[dteJournalDate] AS date) AS [JournalDate]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccClass] = @SQintAccClass AND j.[dteJournalDate] >= @FromDate AND j.[dteJournalDate] < DATEADD(day, 1, @ToDate)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]), CAST(j.[dteJournalDate] AS date)
    ORDER BY CAST(j.[dteJournalDate] AS date);
END
GO

-- Expense: expense accounts (type 5) other than cost of sales, tax and interest (class 42, charted on its own).
CREATE PROCEDURE [dbo].[prGetSalesHistoryExpenseSeriesByMonthly]
    @SQintAccClassCOS int,
    @SQintAccClassTAX int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccType] = 5 AND ISNULL(a.[intAccClass], 0) NOT IN (@SQintAccClassCOS, @SQintAccClassTAX, 42)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate])
    ORDER BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]);
END
GO

CREATE PROCEDURE [dbo].[prGetSalesHistoryExpenseSeriesByDaily]
    @SQintAccClassCOS int,
    @SQintAccClassTAX int,
    @FromDate datetime,
    @ToDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount], CAST(j.[dteJournalDate] AS date) AS [JournalDate]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccType] = 5 AND ISNULL(a.[intAccClass], 0) NOT IN (@SQintAccClassCOS, @SQintAccClassTAX, 42) AND j.[dteJournalDate] >= @FromDate AND j.[dteJournalDate] < DATEADD(day, 1, @ToDate)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]), CAST(j.[dteJournalDate] AS date)
    ORDER BY CAST(j.[dteJournalDate] AS date);
END
GO

-- Interest: the interest class.
CREATE PROCEDURE [dbo].[prGetSalesHistoryInterestSeriesByMonthly]
    @SQintAccClass int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccClass] = @SQintAccClass
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate])
    ORDER BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]);
END
GO

CREATE PROCEDURE [dbo].[prGetSalesHistoryInterestSeriesByDaily]
    @SQintAccClass int,
    @FromDate datetime,
    @ToDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount], CAST(j.[dteJournalDate] AS date) AS [JournalDate]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccClass] = @SQintAccClass AND j.[dteJournalDate] >= @FromDate AND j.[dteJournalDate] < DATEADD(day, 1, @ToDate)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]), CAST(j.[dteJournalDate] AS date)
    ORDER BY CAST(j.[dteJournalDate] AS date);
END
GO

-- InterestWithTheExpense: expense accounts (type 5) with interest, less cost of sales and tax.
CREATE PROCEDURE [dbo].[prGetSalesHistoryInterestWithTheExpenseSeriesByMonthly]
    @SQintAccClassCOS int,
    @SQintAccClassTAX int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccType] = 5 AND ISNULL(a.[intAccClass], 0) NOT IN (@SQintAccClassCOS, @SQintAccClassTAX)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate])
    ORDER BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]);
END
GO

CREATE PROCEDURE [dbo].[prGetSalesHistoryInterestWithTheExpenseSeriesByDaily]
    @SQintAccClassCOS int,
    @SQintAccClassTAX int,
    @FromDate datetime,
    @ToDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount], CAST(j.[dteJournalDate] AS date) AS [JournalDate]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccType] = 5 AND ISNULL(a.[intAccClass], 0) NOT IN (@SQintAccClassCOS, @SQintAccClassTAX) AND j.[dteJournalDate] >= @FromDate AND j.[dteJournalDate] < DATEADD(day, 1, @ToDate)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]), CAST(j.[dteJournalDate] AS date)
    ORDER BY CAST(j.[dteJournalDate] AS date);
END
GO

-- Profit: income less all expenses (types 4 and 5).
CREATE PROCEDURE [dbo].[prGetSalesHistoryProfitSeriesByMonthly]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(-ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccType] IN (4, 5)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate])
    ORDER BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]);
END
GO

CREATE PROCEDURE [dbo].[prGetSalesHistoryProfitSeriesByDaily]
    @FromDate datetime,
    @ToDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(-ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount], CAST(j.[dteJournalDate] AS date) AS [JournalDate]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccType] IN (4, 5) AND j.[dteJournalDate] >= @FromDate AND j.[dteJournalDate] < DATEADD(day, 1, @ToDate)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]), CAST(j.[dteJournalDate] AS date)
    ORDER BY CAST(j.[dteJournalDate] AS date);
END
GO

-- Tax: the tax class.
CREATE PROCEDURE [dbo].[prGetSalesHistoryTaxSeriesByMonthly]
    @SQintAccClass int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccClass] = @SQintAccClass
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate])
    ORDER BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]);
END
GO

CREATE PROCEDURE [dbo].[prGetSalesHistoryTaxSeriesByDaily]
    @SQintAccClass int,
    @FromDate datetime,
    @ToDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT YEAR(j.[dteJournalDate]) AS [Year], MONTH(j.[dteJournalDate]) AS [Month], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [Amount], CAST(j.[dteJournalDate] AS date) AS [JournalDate]
    FROM [dbo].[tblJournalEnt] e
    INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
    INNER JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
    WHERE a.[intAccClass] = @SQintAccClass AND j.[dteJournalDate] >= @FromDate AND j.[dteJournalDate] < DATEADD(day, 1, @ToDate)
    GROUP BY YEAR(j.[dteJournalDate]), MONTH(j.[dteJournalDate]), CAST(j.[dteJournalDate] AS date)
    ORDER BY CAST(j.[dteJournalDate] AS date);
END
GO

-- ===================== Dashboards: top lists, look-ups, bank balances (010 DAL.26/DAL.27, 001 ucDash_*) =====================
-- Top customers by this year's sales (the customer's year-to-date purchases).
CREATE PROCEDURE [dbo].[prGetTopCustomersDataByCurrent]
    @ViewTop int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) c.[strCustName], ISNULL(NULLIF(c.[strCustDesc], ''), c.[strCustName]) AS [strCustDesc], CAST(ISNULL(c.[decYTDPurch], 0) AS decimal(19,4)) AS [Sales]
    FROM [dbo].[tblCustomers] c
    WHERE ISNULL(c.[decYTDPurch], 0) <> 0
    ORDER BY ISNULL(c.[decYTDPurch], 0) DESC;
END
GO

-- Top customers by invoiced sales (less credit notes) from the year start to the as-at date.
CREATE PROCEDURE [dbo].[prGetTopCustomersDataByAsAt]
    @ViewTop int,
    @AsAt datetime,
    @SQCurrentYrStarts datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) c.[strCustName], ISNULL(NULLIF(c.[strCustDesc], ''), c.[strCustName]) AS [strCustDesc], CAST(SUM(ISNULL(i.[decSubTotal], 0)) AS decimal(19,4)) AS [Sales]
    FROM [dbo].[tblInvoiceDoc] i
    INNER JOIN [dbo].[tblCustomers] c ON c.[strCustName] = i.[strCustName]
    WHERE i.[dteJournalDate] >= @SQCurrentYrStarts AND i.[dteJournalDate] < DATEADD(day, 1, @AsAt)
    GROUP BY c.[strCustName], c.[strCustDesc]
    HAVING SUM(ISNULL(i.[decSubTotal], 0)) <> 0
    ORDER BY SUM(ISNULL(i.[decSubTotal], 0)) DESC;
END
GO

CREATE PROCEDURE [dbo].[prGetTopVendorsDataByCurrent]
    @ViewTop int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) v.[strVendName], ISNULL(NULLIF(v.[strVendDesc], ''), v.[strVendName]) AS [strVendDesc], CAST(ISNULL(v.[decYTDPurch], 0) AS decimal(19,4)) AS [Purchases]
    FROM [dbo].[tblVendors] v
    WHERE ISNULL(v.[decYTDPurch], 0) <> 0
    ORDER BY ISNULL(v.[decYTDPurch], 0) DESC;
END
GO

CREATE PROCEDURE [dbo].[prGetTopVendorsDataByAsAt]
    @ViewTop int,
    @AsAt datetime,
    @SQCurrentYrStarts datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) v.[strVendName], ISNULL(NULLIF(v.[strVendDesc], ''), v.[strVendName]) AS [strVendDesc], CAST(SUM(ISNULL(p.[decSubTotal], 0)) AS decimal(19,4)) AS [Purchases]
    FROM [dbo].[tblInvoiceDocP] p
    INNER JOIN [dbo].[tblVendors] v ON v.[strVendName] = p.[strVendName]
    WHERE p.[dteJournalDate] >= @SQCurrentYrStarts AND p.[dteJournalDate] < DATEADD(day, 1, @AsAt)
    GROUP BY v.[strVendName], v.[strVendDesc]
    HAVING SUM(ISNULL(p.[decSubTotal], 0)) <> 0
    ORDER BY SUM(ISNULL(p.[decSubTotal], 0)) DESC;
END
GO

-- Top items by this year's sales value / quantity (the item's year-to-date figures).
CREATE PROCEDURE [dbo].[prGetTopInventoryDataByVauleAndCurrent]
    @ViewTop int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) [strPartNumber], [strDesc], CAST(ISNULL([decSumAmtSoldYTD], 0) AS decimal(19,4)) AS [Sales]
    FROM [dbo].[tblInv] WHERE ISNULL([decSumAmtSoldYTD], 0) <> 0
    ORDER BY ISNULL([decSumAmtSoldYTD], 0) DESC;
END
GO

CREATE PROCEDURE [dbo].[prGetTopInventoryDataByQtyAndCurrent]
    @ViewTop int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) [strPartNumber], [strDesc], CAST(ISNULL([decSumQtySoldYTD], 0) AS decimal(19,4)) AS [Sales]
    FROM [dbo].[tblInv] WHERE ISNULL([decSumQtySoldYTD], 0) <> 0
    ORDER BY ISNULL([decSumQtySoldYTD], 0) DESC;
END
GO

-- Top items by sales revenue / quantity sent out up to the as-at date.
CREATE PROCEDURE [dbo].[prGetTopInventoryDataByVauleAndAsAt]
    @ViewTop int,
    @AsAt datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) i.[strPartNumber], i.[strDesc], CAST(SUM(ISNULL(d.[decRevenue], 0)) AS decimal(19,4)) AS [Sales]
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = d.[strPartNumber]
    WHERE t.[dteJournalDate] < DATEADD(day, 1, @AsAt)
    GROUP BY i.[strPartNumber], i.[strDesc]
    HAVING SUM(ISNULL(d.[decRevenue], 0)) <> 0
    ORDER BY SUM(ISNULL(d.[decRevenue], 0)) DESC;
END
GO

CREATE PROCEDURE [dbo].[prGetTopInventoryDataByQtyAndAsAt]
    @ViewTop int,
    @AsAt datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) i.[strPartNumber], i.[strDesc], CAST(SUM(ISNULL(d.[decQtyOut], 0)) AS decimal(19,4)) AS [Sales]
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = d.[strPartNumber]
    WHERE t.[dteJournalDate] < DATEADD(day, 1, @AsAt) AND ISNULL(d.[decRevenue], 0) <> 0
    GROUP BY i.[strPartNumber], i.[strDesc]
    HAVING SUM(ISNULL(d.[decQtyOut], 0)) <> 0
    ORDER BY SUM(ISNULL(d.[decQtyOut], 0)) DESC;
END
GO

-- Top selling items over a period, at one warehouse or all: by value (revenue), quantity, margin.
CREATE PROCEDURE [dbo].[prGetTopSalesItemByValueData]
    @IsAllWarehouse bit = 1,
    @ViewTop int,
    @SQLocation nvarchar(255) = NULL,
    @SQStart datetime,
    @SQEnd datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) i.[strPartNumber], i.[strDesc], CAST(SUM(ISNULL(d.[decRevenue], 0)) AS decimal(19,4)) AS [decValue]
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = d.[strPartNumber]
    WHERE t.[dteJournalDate] >= @SQStart AND t.[dteJournalDate] < DATEADD(day, 1, @SQEnd)
      AND (ISNULL(@IsAllWarehouse, 1) = 1 OR d.[strLocName] = @SQLocation)
    GROUP BY i.[strPartNumber], i.[strDesc]
    HAVING SUM(ISNULL(d.[decRevenue], 0)) <> 0
    ORDER BY SUM(ISNULL(d.[decRevenue], 0)) DESC;
END
GO

-- By quantity sold up to the as-at date in the sales module's postings.
CREATE PROCEDURE [dbo].[prGetTopSalesItemByQtyData]
    @IsAllWarehouse bit = 1,
    @ViewTop int,
    @SQLocation nvarchar(255) = NULL,
    @SQSalesModuleId int,
    @AsAt datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) i.[strPartNumber], i.[strDesc], CAST(SUM(ISNULL(d.[decQtyOut], 0) - ISNULL(d.[decQtyIn], 0)) AS decimal(19,4)) AS [decQty]
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = d.[strPartNumber]
    WHERE t.[intModule] = @SQSalesModuleId AND t.[dteJournalDate] < DATEADD(day, 1, @AsAt)
      AND (ISNULL(@IsAllWarehouse, 1) = 1 OR d.[strLocName] = @SQLocation)
    GROUP BY i.[strPartNumber], i.[strDesc]
    HAVING SUM(ISNULL(d.[decQtyOut], 0) - ISNULL(d.[decQtyIn], 0)) <> 0
    ORDER BY SUM(ISNULL(d.[decQtyOut], 0) - ISNULL(d.[decQtyIn], 0)) DESC;
END
GO

-- By margin: revenue less cost of sales.
CREATE PROCEDURE [dbo].[prGetTopSalesItemByMarginData]
    @IsAllWarehouse bit = 1,
    @ViewTop int,
    @SQLocation nvarchar(255) = NULL,
    @SQStart datetime,
    @SQEnd datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT TOP (@ViewTop) i.[strPartNumber], i.[strDesc], CAST(SUM(ISNULL(d.[decRevenue], 0) - ISNULL(d.[decCOGS], 0)) AS decimal(19,4)) AS [Margin]
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = d.[strPartNumber]
    WHERE t.[dteJournalDate] >= @SQStart AND t.[dteJournalDate] < DATEADD(day, 1, @SQEnd)
      AND (ISNULL(@IsAllWarehouse, 1) = 1 OR d.[strLocName] = @SQLocation)
    GROUP BY i.[strPartNumber], i.[strDesc]
    HAVING SUM(ISNULL(d.[decRevenue], 0)) <> 0
    ORDER BY SUM(ISNULL(d.[decRevenue], 0) - ISNULL(d.[decCOGS], 0)) DESC;
END
GO

-- Look-up lists for the dashboard filters (code first, description second).
CREATE PROCEDURE [dbo].[prGetCustomerCategoryData]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strCustCategory], [strDesc] FROM [dbo].[tblCustomerCat] WHERE ISNULL([bitInactive], 0) = 0 ORDER BY [strCustCategory];
END
GO

CREATE PROCEDURE [dbo].[prGetVendorCategoryData]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strVendCategory], [strDesc] FROM [dbo].[tblVendorCat] WHERE ISNULL([bitInactive], 0) = 0 ORDER BY [strVendCategory];
END
GO

CREATE PROCEDURE [dbo].[prGetItemCategoryData]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strCategory], [strDesc] FROM [dbo].[tblInvCat] WHERE ISNULL([bitInactive], 0) = 0 ORDER BY [strCategory];
END
GO

CREATE PROCEDURE [dbo].[prGetWarehouseData]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strLocName], [strDesc] FROM [dbo].[tblInvLoc] ORDER BY [strLocName];
END
GO

CREATE PROCEDURE [dbo].[prGetItemAccountSets]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strAcctSet], [strDesc], [intGLAsset], [intGLRevenue], [intGLExpCOGS], [intGLVariance], ISNULL([blnService], 0) AS [blnService]
    FROM [dbo].[tblAccountSets] WHERE ISNULL([blnInactive], 0) = 0 ORDER BY [strAcctSet];
END
GO

CREATE PROCEDURE [dbo].[prGetCustomersData]
    @IsAllCustomerCategory bit = 1,
    @SQCustCategory nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strCustName], ISNULL([strCustDesc], '') AS [strCustDesc] FROM [dbo].[tblCustomers]
    WHERE ISNULL([bitInactive], 0) = 0 AND (ISNULL(@IsAllCustomerCategory, 1) = 1 OR [strCustCategory] = @SQCustCategory)
    ORDER BY [strCustName];
END
GO

CREATE PROCEDURE [dbo].[prGetVendorsData]
    @IsAllVendorCategory bit = 1,
    @SQVendCategory nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strVendName], ISNULL([strVendDesc], '') AS [strVendDesc] FROM [dbo].[tblVendors]
    WHERE ISNULL([bitInactive], 0) = 0 AND (ISNULL(@IsAllVendorCategory, 1) = 1 OR [strVendCategory] = @SQVendCategory)
    ORDER BY [strVendName];
END
GO

CREATE PROCEDURE [dbo].[prGetInventoryItems]
    @IsAllItemCategory bit = 1,
    @SQItemCategory nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strPartNumber], [strDesc] FROM [dbo].[tblInv]
    WHERE ISNULL([bitInactive], 0) = 0 AND (ISNULL(@IsAllItemCategory, 1) = 1 OR [strCategory] = @SQItemCategory)
    ORDER BY [strPartNumber];
END
GO

-- Active items, sorted by description when the company sorts items so.
CREATE PROCEDURE [dbo].[prGetItemsData]
    @BPToolsMode bit = 0,
    @SQUserName nvarchar(255) = NULL,
    @InvSortDescription bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strPartNumber], [strDesc] FROM [dbo].[tblInv]
    WHERE ISNULL([bitInactive], 0) = 0
    ORDER BY CASE WHEN ISNULL(@InvSortDescription, 0) = 1 THEN [strDesc] ELSE [strPartNumber] END, [strPartNumber];
END
GO

-- Balances of the bank (class 2) or cash (class 1) accounts, or both; zero balances left out when suppressed.
CREATE PROCEDURE [dbo].[prGetBankBalancesDataByBankOrCash]
    @IsBankBalanceSupress bit = 0,
    @Option int
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [intGLNumber], [strDesc] AS [AccountName], CAST(ISNULL([decBalance], 0) AS decimal(19,4)) AS [Balance]
    FROM [dbo].[tblAccounts]
    WHERE [intAccClass] = @Option AND ISNULL([bitInactive], 0) = 0 AND (ISNULL(@IsBankBalanceSupress, 0) = 0 OR ISNULL([decBalance], 0) <> 0)
    ORDER BY [intGLNumber];
END
GO

CREATE PROCEDURE [dbo].[prGetBankBalancesDataByBoth]
    @IsBankBalanceSupress bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [intGLNumber], [strDesc] AS [AccountName], CAST(ISNULL([decBalance], 0) AS decimal(19,4)) AS [Balance]
    FROM [dbo].[tblAccounts]
    WHERE [intAccClass] IN (1, 2) AND ISNULL([bitInactive], 0) = 0 AND (ISNULL(@IsBankBalanceSupress, 0) = 0 OR ISNULL([decBalance], 0) <> 0)
    ORDER BY [intGLNumber];
END
GO

-- ===================== Dashboards: receivables, payables, sales and purchases (010 DAL.26/DAL.27, 001 ucDash_*) =====================
-- What each customer owed at @ToDate per open item (the item's own amount and what was set
-- against it, tblCustTransDT), with category, terms and the month it falls in.
CREATE PROCEDURE [dbo].[prGetReceivableData]
    @IsAllCustomerCategory bit = 1,
    @CustCategory nvarchar(100) = NULL,
    @ToDate datetime,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT ISNULL(c.[strCustCategory], '') AS [CustCate], c.[strCustName] AS [CustName], ISNULL(c.[strTerm], '') AS [Term],
        t.[dteJournalDate] AS [JournalDate], t.[dteDueDate] AS [DueDate], CAST(SUM(d.[decAmount]) AS decimal(19,4)) AS [Amount],
        YEAR(t.[dteJournalDate]) AS [Year], MONTH(t.[dteJournalDate]) AS [Month],
        CAST(MONTH(t.[dteJournalDate]) AS nvarchar(2)) + '-' + CAST(YEAR(t.[dteJournalDate]) AS nvarchar(4)) AS [Month-Year]
    FROM [dbo].[tblCustTrans] t
    INNER JOIN [dbo].[tblCustomers] c ON c.[strCustName] = t.[strCustName]
    INNER JOIN [dbo].[tblCustTransDT] d ON d.[lngCustTrID] = t.[lngCustTrID] AND ISNULL(d.[bitReversed], 0) = 0 AND d.[dteJournalDate] < DATEADD(day, 1, @ToDate)
    WHERE t.[dteJournalDate] < DATEADD(day, 1, @ToDate)
      AND (ISNULL(@IsAllCustomerCategory, 1) = 1 OR c.[strCustCategory] = @CustCategory)
    GROUP BY c.[strCustCategory], c.[strCustName], c.[strTerm], t.[lngCustTrID], t.[dteJournalDate], t.[dteDueDate]
    HAVING SUM(d.[decAmount]) <> 0
    ORDER BY c.[strCustCategory], c.[strCustName], t.[dteJournalDate];
END
GO

-- The same for the month that ends at @ToDate: items dated in that month only.
CREATE PROCEDURE [dbo].[prGetReceivableMonthData]
    @IsAllCustomerCategory bit = 1,
    @CustCategory nvarchar(100) = NULL,
    @ToDate datetime,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    CREATE TABLE #r ([CustCate] nvarchar(100), [CustName] nvarchar(255), [Term] nvarchar(100), [JournalDate] datetime, [DueDate] datetime, [Amount] decimal(19,4), [Year] int, [Month] int, [Month-Year] nvarchar(10));
    INSERT INTO #r EXEC [dbo].[prGetReceivableData] @IsAllCustomerCategory, @CustCategory, @ToDate, @SQUserName;
    SELECT * FROM #r WHERE [Year] = YEAR(@ToDate) AND [Month] = MONTH(@ToDate) ORDER BY [CustCate], [CustName], [JournalDate];
END
GO

CREATE PROCEDURE [dbo].[prGetPayableData]
    @IsAllVendorCategory bit = 1,
    @VendCategory nvarchar(100) = NULL,
    @ToDate datetime,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT ISNULL(v.[strVendCategory], '') AS [VendCate], v.[strVendName] AS [VendName], ISNULL(v.[strTerm], '') AS [Term],
        t.[dteJournalDate] AS [JournalDate], t.[dteDueDate] AS [DueDate], CAST(SUM(d.[decAmount]) AS decimal(19,4)) AS [Amount],
        YEAR(t.[dteJournalDate]) AS [Year], MONTH(t.[dteJournalDate]) AS [Month],
        CAST(MONTH(t.[dteJournalDate]) AS nvarchar(2)) + '-' + CAST(YEAR(t.[dteJournalDate]) AS nvarchar(4)) AS [Month-Year]
    FROM [dbo].[tblVendTrans] t
    INNER JOIN [dbo].[tblVendors] v ON v.[strVendName] = t.[strVendName]
    INNER JOIN [dbo].[tblVendTransDT] d ON d.[lngVendTrID] = t.[lngVendTrID] AND ISNULL(d.[bitReversed], 0) = 0 AND d.[dteJournalDate] < DATEADD(day, 1, @ToDate)
    WHERE t.[dteJournalDate] < DATEADD(day, 1, @ToDate)
      AND (ISNULL(@IsAllVendorCategory, 1) = 1 OR v.[strVendCategory] = @VendCategory)
    GROUP BY v.[strVendCategory], v.[strVendName], v.[strTerm], t.[lngVendTrID], t.[dteJournalDate], t.[dteDueDate]
    HAVING SUM(d.[decAmount]) <> 0
    ORDER BY v.[strVendCategory], v.[strVendName], t.[dteJournalDate];
END
GO

CREATE PROCEDURE [dbo].[prGetPayableMonthData]
    @IsAllVendorCategory bit = 1,
    @VendCategory nvarchar(100) = NULL,
    @ToDate datetime,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    CREATE TABLE #p ([VendCate] nvarchar(100), [VendName] nvarchar(255), [Term] nvarchar(100), [JournalDate] datetime, [DueDate] datetime, [Amount] decimal(19,4), [Year] int, [Month] int, [Month-Year] nvarchar(10));
    INSERT INTO #p EXEC [dbo].[prGetPayableData] @IsAllVendorCategory, @VendCategory, @ToDate, @SQUserName;
    SELECT * FROM #p WHERE [Year] = YEAR(@ToDate) AND [Month] = MONTH(@ToDate) ORDER BY [VendCate], [VendName], [JournalDate];
END
GO

-- Customers' open items dated (document date) or falling due (due date) from @FromDate on.
CREATE PROCEDURE [dbo].[prGetDueBalancesDataDocumentDate]
    @IsAllCustomerCategory bit = 1,
    @IsAllCustomer bit = 1,
    @CustName nvarchar(255) = NULL,
    @CustCategory nvarchar(100) = NULL,
    @FromDate datetime,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT ISNULL(c.[strCustCategory], '') AS [CustCate], c.[strCustName] AS [CustName], ISNULL(c.[strTerm], '') AS [Term],
        t.[dteJournalDate] AS [JournalDate], t.[dteDueDate] AS [DueDate], CAST(SUM(d.[decAmount]) AS decimal(19,4)) AS [Amount]
    FROM [dbo].[tblCustTrans] t
    INNER JOIN [dbo].[tblCustomers] c ON c.[strCustName] = t.[strCustName]
    INNER JOIN [dbo].[tblCustTransDT] d ON d.[lngCustTrID] = t.[lngCustTrID] AND ISNULL(d.[bitReversed], 0) = 0
    WHERE t.[dteJournalDate] >= @FromDate
      AND (ISNULL(@IsAllCustomerCategory, 1) = 1 OR c.[strCustCategory] = @CustCategory)
      AND (ISNULL(@IsAllCustomer, 1) = 1 OR c.[strCustName] = @CustName)
    GROUP BY c.[strCustCategory], c.[strCustName], c.[strTerm], t.[lngCustTrID], t.[dteJournalDate], t.[dteDueDate]
    HAVING SUM(d.[decAmount]) <> 0
    ORDER BY t.[dteJournalDate];
END
GO

CREATE PROCEDURE [dbo].[prGetDueBalancesDataDueDate]
    @IsAllCustomerCategory bit = 1,
    @IsAllCustomer bit = 1,
    @CustName nvarchar(255) = NULL,
    @CustCategory nvarchar(100) = NULL,
    @FromDate datetime,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT ISNULL(c.[strCustCategory], '') AS [CustCate], c.[strCustName] AS [CustName], ISNULL(c.[strTerm], '') AS [Term],
        t.[dteJournalDate] AS [JournalDate], t.[dteDueDate] AS [DueDate], CAST(SUM(d.[decAmount]) AS decimal(19,4)) AS [Amount]
    FROM [dbo].[tblCustTrans] t
    INNER JOIN [dbo].[tblCustomers] c ON c.[strCustName] = t.[strCustName]
    INNER JOIN [dbo].[tblCustTransDT] d ON d.[lngCustTrID] = t.[lngCustTrID] AND ISNULL(d.[bitReversed], 0) = 0
    WHERE ISNULL(t.[dteDueDate], t.[dteJournalDate]) >= @FromDate
      AND (ISNULL(@IsAllCustomerCategory, 1) = 1 OR c.[strCustCategory] = @CustCategory)
      AND (ISNULL(@IsAllCustomer, 1) = 1 OR c.[strCustName] = @CustName)
    GROUP BY c.[strCustCategory], c.[strCustName], c.[strTerm], t.[lngCustTrID], t.[dteJournalDate], t.[dteDueDate]
    HAVING SUM(d.[decAmount]) <> 0
    ORDER BY ISNULL(t.[dteDueDate], t.[dteJournalDate]);
END
GO

-- Invoice lines in the period with revenue, cost and gross profit.
CREATE PROCEDURE [dbo].[prGetSalesData]
    @IsAllCustomerCategory bit = 1,
    @IsAllCustomer bit = 1,
    @CustName nvarchar(255) = NULL,
    @CustCategory nvarchar(100) = NULL,
    @SalesJournalStartDate datetime,
    @SalesJournalEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT c.[strCustName] AS [CustomerNumber], c.[strCustDesc] AS [CustomerName], c.[strCustCategory] AS [CustomerCategory], i.[strInvDocID] AS [Document#],
        i.[dteJournalDate] AS [TransactionDate], i.[dteRequired] AS [RequiredDate], d.[strPartNumber] AS [ItemCode], d.[strPartDesc] AS [ItemDescription_Line],
        CAST(ISNULL(d.[decQty], 0) AS decimal(19,4)) AS [Qty], CAST(ISNULL(d.[decLineTotExc], 0) AS decimal(19,4)) AS [Revenue], CAST(ISNULL(d.[decCOGS], 0) AS decimal(19,4)) AS [Cost],
        CAST(ISNULL(d.[decLineTotExc], 0) - ISNULL(d.[decCOGS], 0) AS decimal(19,4)) AS [Profit],
        CAST(CASE WHEN ISNULL(d.[decLineTotExc], 0) = 0 THEN 0 ELSE (ISNULL(d.[decLineTotExc], 0) - ISNULL(d.[decCOGS], 0)) * 100 / d.[decLineTotExc] END AS decimal(19,4)) AS [GPMargin]
    FROM [dbo].[tblInvoiceDoc] i
    INNER JOIN [dbo].[tblInvoiceDocDT] d ON d.[strInvDocID] = i.[strInvDocID]
    INNER JOIN [dbo].[tblCustomers] c ON c.[strCustName] = i.[strCustName]
    WHERE i.[dteJournalDate] >= @SalesJournalStartDate AND i.[dteJournalDate] < DATEADD(day, 1, @SalesJournalEndDate)
      AND (ISNULL(@IsAllCustomerCategory, 1) = 1 OR c.[strCustCategory] = @CustCategory)
      AND (ISNULL(@IsAllCustomer, 1) = 1 OR c.[strCustName] = @CustName)
    ORDER BY i.[dteJournalDate], i.[strInvDocID], d.[intLineNo];
END
GO

CREATE PROCEDURE [dbo].[prGetSalesMixData]
    @IsAllCustomerCategory bit = 1,
    @IsAllCustomer bit = 1,
    @IsAllItemCategory bit = 1,
    @ItemCategory nvarchar(100) = NULL,
    @CustName nvarchar(255) = NULL,
    @CustCategory nvarchar(100) = NULL,
    @SalesJournalStartDate datetime,
    @SalesJournalEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT c.[strCustName] AS [CustomerNumber], c.[strCustDesc] AS [CustomerName], c.[strCustCategory] AS [CustomerCategory], i.[strInvDocID] AS [Document#],
        i.[dteJournalDate] AS [TransactionDate], i.[dteRequired] AS [RequiredDate], inv.[strCategory] AS [ItemCategory], d.[strPartNumber] AS [ItemCode],
        d.[strPartDesc] AS [ItemDescription_Line], CAST(ISNULL(d.[decQty], 0) AS decimal(19,4)) AS [Qty], CAST(ISNULL(d.[decLineTotExc], 0) AS decimal(19,4)) AS [Revenue],
        CAST(ISNULL(d.[decCOGS], 0) AS decimal(19,4)) AS [Cost]
    FROM [dbo].[tblInvoiceDoc] i
    INNER JOIN [dbo].[tblInvoiceDocDT] d ON d.[strInvDocID] = i.[strInvDocID]
    INNER JOIN [dbo].[tblCustomers] c ON c.[strCustName] = i.[strCustName]
    LEFT JOIN [dbo].[tblInv] inv ON inv.[strPartNumber] = d.[strPartNumber]
    WHERE i.[dteJournalDate] >= @SalesJournalStartDate AND i.[dteJournalDate] < DATEADD(day, 1, @SalesJournalEndDate)
      AND (ISNULL(@IsAllCustomerCategory, 1) = 1 OR c.[strCustCategory] = @CustCategory)
      AND (ISNULL(@IsAllCustomer, 1) = 1 OR c.[strCustName] = @CustName)
      AND (ISNULL(@IsAllItemCategory, 1) = 1 OR inv.[strCategory] = @ItemCategory)
    ORDER BY i.[dteJournalDate], i.[strInvDocID], d.[intLineNo];
END
GO

-- Open sales order lines (intDocType 1) required in the period, with what is still to deliver.
CREATE PROCEDURE [dbo].[prGetAROpenOrdersData]
    @IsAllCustomerCategory bit = 1,
    @IsAllCustomer bit = 1,
    @CustName nvarchar(255) = NULL,
    @CustCategory nvarchar(100) = NULL,
    @SORequiredStartDate datetime,
    @SORequiredEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT c.[strCustName] AS [CustomerNumber], c.[strCustDesc] AS [CustomerName], c.[strCustCategory] AS [CustomerCategory], o.[strOrdDocID] AS [OrderID],
        o.[dteJournalDate] AS [JournalDate], o.[dteRequired] AS [RequiredDate], d.[strPartNumber] AS [ItemNo], d.[strPartDesc] AS [ItemDesc],
        CAST(ISNULL(d.[decQty], 0) AS decimal(19,4)) AS [Qty], CAST(ISNULL(d.[decQtyRemaining], 0) AS decimal(19,4)) AS [OpenQty],
        CAST(ISNULL(d.[decLineTotExc], 0) AS decimal(19,4)) AS [Total], CAST(ISNULL(d.[decQtyRemaining], 0) * ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [OpenValue],
        CAST(ISNULL(inv.[decSumOnHand], 0) AS decimal(19,4)) AS [OnHand]
    FROM [dbo].[tblOrderDoc] o
    INNER JOIN [dbo].[tblOrderDocDT] d ON d.[strOrdDocID] = o.[strOrdDocID]
    INNER JOIN [dbo].[tblCustomers] c ON c.[strCustName] = o.[strCustName]
    LEFT JOIN [dbo].[tblInv] inv ON inv.[strPartNumber] = d.[strPartNumber]
    WHERE o.[intDocType] = 1 AND ISNULL(o.[bitCleared], 0) = 0 AND ISNULL(d.[decQtyRemaining], 0) <> 0
      AND o.[dteRequired] >= @SORequiredStartDate AND o.[dteRequired] < DATEADD(day, 1, @SORequiredEndDate)
      AND (ISNULL(@IsAllCustomerCategory, 1) = 1 OR c.[strCustCategory] = @CustCategory)
      AND (ISNULL(@IsAllCustomer, 1) = 1 OR c.[strCustName] = @CustName)
    ORDER BY o.[dteRequired], o.[strOrdDocID], d.[intLineNo];
END
GO

-- Open sales quotes (intDocType 2) dated in the period.
CREATE PROCEDURE [dbo].[prGetAROpenQuotesData]
    @IsAllCustomerCategory bit = 1,
    @IsAllCustomer bit = 1,
    @SOQuotesCustName nvarchar(255) = NULL,
    @SOQuotesCustCategory nvarchar(100) = NULL,
    @SOQuotesStartDate datetime,
    @SOQuotesEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT c.[strCustName] AS [CustomerNumber], c.[strCustDesc] AS [CustomerName], c.[strCustCategory] AS [CustomerCategory], o.[strOrdDocID] AS [DocNo],
        o.[dteJournalDate] AS [TransDate], o.[dteRequired] AS [RequiredDate], o.[strCurrency] AS [Currency],
        CAST(ISNULL(o.[decSubTotal], 0) AS decimal(19,4)) AS [Total_Excl], CAST(ISNULL(o.[decVAT], 0) AS decimal(19,4)) AS [VAT], CAST(ISNULL(o.[decTotal], 0) AS decimal(19,4)) AS [Total]
    FROM [dbo].[tblOrderDoc] o
    INNER JOIN [dbo].[tblCustomers] c ON c.[strCustName] = o.[strCustName]
    WHERE o.[intDocType] = 2 AND ISNULL(o.[bitCleared], 0) = 0
      AND o.[dteJournalDate] >= @SOQuotesStartDate AND o.[dteJournalDate] < DATEADD(day, 1, @SOQuotesEndDate)
      AND (ISNULL(@IsAllCustomerCategory, 1) = 1 OR c.[strCustCategory] = @SOQuotesCustCategory)
      AND (ISNULL(@IsAllCustomer, 1) = 1 OR c.[strCustName] = @SOQuotesCustName)
    ORDER BY o.[dteJournalDate], o.[strOrdDocID];
END
GO

-- Open purchase order lines (intDocType 1) required in the period.
CREATE PROCEDURE [dbo].[prGetAPOpenOrdersData]
    @IsAllVendorCategory bit = 1,
    @IsAllVendor bit = 1,
    @VendName nvarchar(255) = NULL,
    @VendCategory nvarchar(100) = NULL,
    @PORequiredStartDate datetime,
    @PORequiredEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT v.[strVendName] AS [VendorNumber], v.[strVendDesc] AS [VendorName], v.[strVendCategory] AS [VendorCategory], o.[strOrdPDocID] AS [OrderID],
        o.[dteJournalDate] AS [JournalDate], o.[dteRequired] AS [RequiredDate], d.[strPartNumber] AS [ItemNo], d.[strPartDesc] AS [ItemDesc], d.[strBuyUnit] AS [BuyUnit],
        CAST(ISNULL(d.[decBuyQty], 0) AS decimal(19,4)) AS [BuyQty], CAST(ISNULL(d.[decBuyQty], 0) * ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [BuyValue],
        CAST(ISNULL(d.[decBuyQtyRemain], 0) AS decimal(19,4)) AS [QtyRemaining], CAST(ISNULL(d.[decBuyQtyRemain], 0) * ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [ValueRemaining],
        CAST(ISNULL(d.[decLineTotExc], 0) AS decimal(19,4)) AS [LineValue]
    FROM [dbo].[tblOrderDocP] o
    INNER JOIN [dbo].[tblOrderDocPDT] d ON d.[strOrdPDocID] = o.[strOrdPDocID]
    INNER JOIN [dbo].[tblVendors] v ON v.[strVendName] = o.[strVendName]
    WHERE o.[intDocType] = 1 AND ISNULL(o.[bitCleared], 0) = 0 AND ISNULL(d.[decBuyQtyRemain], 0) <> 0
      AND o.[dteRequired] >= @PORequiredStartDate AND o.[dteRequired] < DATEADD(day, 1, @PORequiredEndDate)
      AND (ISNULL(@IsAllVendorCategory, 1) = 1 OR v.[strVendCategory] = @VendCategory)
      AND (ISNULL(@IsAllVendor, 1) = 1 OR v.[strVendName] = @VendName)
    ORDER BY o.[dteRequired], o.[strOrdPDocID], d.[intLineNo];
END
GO

-- Open purchase quotes (intDocType 2) dated in the period.
CREATE PROCEDURE [dbo].[prGetAPOpenQuotesData]
    @IsAllVendorCategory bit = 1,
    @IsAllVendor bit = 1,
    @POQuotesVendName nvarchar(255) = NULL,
    @POQuotesVendCategory nvarchar(100) = NULL,
    @POQuotesStartDate datetime,
    @POQuotesEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT v.[strVendName] AS [VendorNumber], v.[strVendDesc] AS [VendorName], v.[strVendCategory] AS [VendorCategory], o.[strOrdPDocID] AS [DocID],
        o.[dteJournalDate] AS [JournalDate], o.[dteRequired] AS [RequiredDate], d.[strPartNumber] AS [ItemName], d.[strPartDesc] AS [ItemDesc], d.[strBuyUnit] AS [BuyUnit],
        CAST(ISNULL(d.[decBuyQty], 0) AS decimal(19,4)) AS [BuyQty], CAST(ISNULL(d.[decBuyQty], 0) * ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [BuyValue],
        CAST(ISNULL(d.[decBuyQtyRemain], 0) AS decimal(19,4)) AS [QtyRemaining], CAST(ISNULL(d.[decBuyQtyRemain], 0) * ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [ValueRemaining],
        CAST(ISNULL(d.[decLineTotExc], 0) AS decimal(19,4)) AS [LineValue]
    FROM [dbo].[tblOrderDocP] o
    INNER JOIN [dbo].[tblOrderDocPDT] d ON d.[strOrdPDocID] = o.[strOrdPDocID]
    INNER JOIN [dbo].[tblVendors] v ON v.[strVendName] = o.[strVendName]
    WHERE o.[intDocType] = 2 AND ISNULL(o.[bitCleared], 0) = 0
      AND o.[dteJournalDate] >= @POQuotesStartDate AND o.[dteJournalDate] < DATEADD(day, 1, @POQuotesEndDate)
      AND (ISNULL(@IsAllVendorCategory, 1) = 1 OR v.[strVendCategory] = @POQuotesVendCategory)
      AND (ISNULL(@IsAllVendor, 1) = 1 OR v.[strVendName] = @POQuotesVendName)
    ORDER BY o.[dteJournalDate], o.[strOrdPDocID], d.[intLineNo];
END
GO

-- Purchase invoice lines in the period.
CREATE PROCEDURE [dbo].[prGetPurchasesData]
    @IsAllVendorCategory bit = 1,
    @IsAllVendor bit = 1,
    @VendName nvarchar(255) = NULL,
    @VendCategory nvarchar(100) = NULL,
    @PurJournalStartDate datetime,
    @PurJournalEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT v.[strVendName] AS [VendorNumber], v.[strVendDesc] AS [VendorName], v.[strVendCategory] AS [VendorCategory], p.[strInvPDocID] AS [Document#],
        p.[dteJournalDate] AS [TransactionDate], p.[dteRequired] AS [OrderRequiredDate], d.[strPartNumber] AS [ItemCode], d.[strPartDesc] AS [ItemDescription_Line],
        inv.[strBuyUnit] AS [ItemUnit], CAST(ISNULL(d.[decBuyQty], 0) AS decimal(19,4)) AS [OriginalInvoiceQty], CAST(ISNULL(inv.[decCostOnPO], 0) AS decimal(19,4)) AS [DefaultItemCost],
        CAST(ISNULL(inv.[decStandardCost], 0) AS decimal(19,4)) AS [StandardCost], CAST(ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [Price],
        CAST(ISNULL(d.[decLineTotExc], 0) AS decimal(19,4)) AS [LineTotExcl], CAST(ISNULL(d.[decLineTaxAmt], 0) AS decimal(19,4)) AS [LineTotTax],
        CAST(ISNULL(d.[decLineTotExc], 0) + ISNULL(d.[decLineTaxAmt], 0) AS decimal(19,4)) AS [LineTotIncl]
    FROM [dbo].[tblInvoiceDocP] p
    INNER JOIN [dbo].[tblInvoiceDocPDT] d ON d.[strInvPDocID] = p.[strInvPDocID]
    INNER JOIN [dbo].[tblVendors] v ON v.[strVendName] = p.[strVendName]
    LEFT JOIN [dbo].[tblInv] inv ON inv.[strPartNumber] = d.[strPartNumber]
    WHERE p.[dteJournalDate] >= @PurJournalStartDate AND p.[dteJournalDate] < DATEADD(day, 1, @PurJournalEndDate)
      AND (ISNULL(@IsAllVendorCategory, 1) = 1 OR v.[strVendCategory] = @VendCategory)
      AND (ISNULL(@IsAllVendor, 1) = 1 OR v.[strVendName] = @VendName)
    ORDER BY p.[dteJournalDate], p.[strInvPDocID], d.[intLineNo];
END
GO

-- Purchase invoice lines in the period with the item's category.
CREATE PROCEDURE [dbo].[prGetPurchasesMixData]
    @IsAllVendorCategory bit = 1,
    @IsAllVendor bit = 1,
    @VendName nvarchar(255) = NULL,
    @VendCategory nvarchar(100) = NULL,
    @IsAllItemCategory bit = 1,
    @ItemCategory nvarchar(100) = NULL,
    @PurJournalStartDate datetime,
    @PurJournalEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT v.[strVendName] AS [VendorNumber], v.[strVendDesc] AS [VendorName], v.[strVendCategory] AS [VendorCategory], p.[strInvPDocID] AS [Document#],
        p.[dteJournalDate] AS [TransactionDate], p.[dteRequired] AS [OrderRequiredDate], ISNULL(inv.[strCategory], '') AS [ItemCategory], d.[strPartNumber] AS [ItemCode],
        d.[strPartDesc] AS [ItemDescription_Line], CAST(ISNULL(d.[decBuyQty], 0) AS decimal(19,4)) AS [OriginalInvoiceQty], inv.[strBuyUnit] AS [ItemUnit],
        CAST(ISNULL(d.[decLineTotExc], 0) AS decimal(19,4)) AS [LineTotExcl]
    FROM [dbo].[tblInvoiceDocP] p
    INNER JOIN [dbo].[tblInvoiceDocPDT] d ON d.[strInvPDocID] = p.[strInvPDocID]
    INNER JOIN [dbo].[tblVendors] v ON v.[strVendName] = p.[strVendName]
    LEFT JOIN [dbo].[tblInv] inv ON inv.[strPartNumber] = d.[strPartNumber]
    WHERE p.[dteJournalDate] >= @PurJournalStartDate AND p.[dteJournalDate] < DATEADD(day, 1, @PurJournalEndDate)
      AND (ISNULL(@IsAllVendorCategory, 1) = 1 OR v.[strVendCategory] = @VendCategory)
      AND (ISNULL(@IsAllVendor, 1) = 1 OR v.[strVendName] = @VendName)
      AND (ISNULL(@IsAllItemCategory, 1) = 1 OR inv.[strCategory] = @ItemCategory)
    ORDER BY p.[dteJournalDate], p.[strInvPDocID], d.[intLineNo];
END
GO

-- Purchases per item category and day in the period, with each category's running total.
CREATE PROCEDURE [dbo].[prGetPurchaseMixDataCurrentWeekOrCustom]
    @IsAllVendorCategory bit = 1,
    @IsAllVendor bit = 1,
    @VendName nvarchar(255) = NULL,
    @VendCategory nvarchar(100) = NULL,
    @IsAllItemCategory bit = 1,
    @ItemCategory nvarchar(100) = NULL,
    @PurJournalStartDate datetime,
    @PurJournalEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    WITH x AS (
        SELECT ISNULL(inv.[strCategory], '') AS [ItemCategory], CAST(p.[dteJournalDate] AS date) AS [TransactionDate], SUM(ISNULL(d.[decLineTotExc], 0)) AS [LineTotExcl]
        FROM [dbo].[tblInvoiceDocP] p
        INNER JOIN [dbo].[tblInvoiceDocPDT] d ON d.[strInvPDocID] = p.[strInvPDocID]
        INNER JOIN [dbo].[tblVendors] v ON v.[strVendName] = p.[strVendName]
        LEFT JOIN [dbo].[tblInv] inv ON inv.[strPartNumber] = d.[strPartNumber]
        WHERE p.[dteJournalDate] >= @PurJournalStartDate AND p.[dteJournalDate] < DATEADD(day, 1, @PurJournalEndDate)
          AND (ISNULL(@IsAllVendorCategory, 1) = 1 OR v.[strVendCategory] = @VendCategory)
          AND (ISNULL(@IsAllVendor, 1) = 1 OR v.[strVendName] = @VendName)
          AND (ISNULL(@IsAllItemCategory, 1) = 1 OR inv.[strCategory] = @ItemCategory)
        GROUP BY ISNULL(inv.[strCategory], ''), CAST(p.[dteJournalDate] AS date))
    SELECT [ItemCategory], [TransactionDate], YEAR([TransactionDate]) AS [YearPart], MONTH([TransactionDate]) AS [MonthPart],
        CAST([LineTotExcl] AS decimal(19,4)) AS [LineTotExcl],
        CAST(SUM([LineTotExcl]) OVER (PARTITION BY [ItemCategory] ORDER BY [TransactionDate] ROWS UNBOUNDED PRECEDING) AS decimal(19,4)) AS [RunningTotal]
    FROM x ORDER BY [ItemCategory], [TransactionDate];
END
GO

-- The same for the current month's view.
CREATE PROCEDURE [dbo].[prGetPurchaseMixDataCurrentMonth]
    @IsAllVendorCategory bit = 1,
    @IsAllVendor bit = 1,
    @VendName nvarchar(255) = NULL,
    @VendCategory nvarchar(100) = NULL,
    @IsAllItemCategory bit = 1,
    @ItemCategory nvarchar(100) = NULL,
    @PurJournalStartDate datetime,
    @PurJournalEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    EXEC [dbo].[prGetPurchaseMixDataCurrentWeekOrCustom] @IsAllVendorCategory, @IsAllVendor, @VendName, @VendCategory, @IsAllItemCategory, @ItemCategory, @PurJournalStartDate, @PurJournalEndDate;
END
GO

-- Purchases in the period per item category, from vendors new in the "since" period and from the others.
CREATE PROCEDURE [dbo].[prGetPurchaseComparisonData]
    @IsAllVendorCategory bit = 1,
    @IsAllVendor bit = 1,
    @VendName nvarchar(255) = NULL,
    @VendCategory nvarchar(100) = NULL,
    @StartDate datetime,
    @EndDate datetime,
    @SinceStartDate datetime,
    @SinceEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT ISNULL(inv.[strCategory], '') AS [ItemCategory],
        CAST(SUM(CASE WHEN v.[dteSince] >= @SinceStartDate AND v.[dteSince] < DATEADD(day, 1, @SinceEndDate) THEN 0 ELSE ISNULL(d.[decLineTotExc], 0) END) AS decimal(19,4)) AS [OldVendor],
        CAST(SUM(CASE WHEN v.[dteSince] >= @SinceStartDate AND v.[dteSince] < DATEADD(day, 1, @SinceEndDate) THEN ISNULL(d.[decLineTotExc], 0) ELSE 0 END) AS decimal(19,4)) AS [NewVendor]
    FROM [dbo].[tblInvoiceDocP] p
    INNER JOIN [dbo].[tblInvoiceDocPDT] d ON d.[strInvPDocID] = p.[strInvPDocID]
    INNER JOIN [dbo].[tblVendors] v ON v.[strVendName] = p.[strVendName]
    LEFT JOIN [dbo].[tblInv] inv ON inv.[strPartNumber] = d.[strPartNumber]
    WHERE p.[dteJournalDate] >= @StartDate AND p.[dteJournalDate] < DATEADD(day, 1, @EndDate)
      AND (ISNULL(@IsAllVendorCategory, 1) = 1 OR v.[strVendCategory] = @VendCategory)
      AND (ISNULL(@IsAllVendor, 1) = 1 OR v.[strVendName] = @VendName)
    GROUP BY ISNULL(inv.[strCategory], '')
    ORDER BY ISNULL(inv.[strCategory], '');
END
GO

-- Per item over the period: bought (quantity, average cost, total) and sold (quantity, average
-- price, revenue), the cost of what was sold (Value) and the profit.
CREATE PROCEDURE [dbo].[prGetItemSalesReportData]
    @IsAllItemCategory bit = 1,
    @IsAllItem bit = 1,
    @SQPartNumber nvarchar(100) = NULL,
    @SQPartCategory nvarchar(100) = NULL,
    @IsAllWarehouse bit = 1,
    @SQWarehouse nvarchar(255) = NULL,
    @SQStart datetime,
    @SQEnd datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT i.[strPartNumber] AS [ItemNumber], i.[strDesc] AS [ItemDescription],
        CAST(SUM(ISNULL(d.[decQtyIn], 0)) AS decimal(19,4)) AS [Purchase_BuyQty],
        CAST(CASE WHEN SUM(ISNULL(d.[decQtyIn], 0)) = 0 THEN 0 ELSE SUM(ISNULL(d.[decValueIn], 0)) / SUM(ISNULL(d.[decQtyIn], 0)) END AS decimal(19,4)) AS [Purchase_AvgUnitCost],
        CAST(SUM(ISNULL(d.[decValueIn], 0)) AS decimal(19,4)) AS [TotalPurchases],
        CAST(SUM(ISNULL(d.[decQtyOut], 0)) AS decimal(19,4)) AS [Sale_Qty],
        CAST(CASE WHEN SUM(ISNULL(d.[decQtyOut], 0)) = 0 THEN 0 ELSE SUM(ISNULL(d.[decRevenue], 0)) / SUM(ISNULL(d.[decQtyOut], 0)) END AS decimal(19,4)) AS [Sale_AvgPrice],
        CAST(SUM(ISNULL(d.[decRevenue], 0)) AS decimal(19,4)) AS [TotalSales],
        CAST(SUM(ISNULL(d.[decCOGS], 0)) AS decimal(19,4)) AS [Value],
        CAST(SUM(ISNULL(d.[decRevenue], 0)) AS decimal(19,4)) AS [Revenue],
        CAST(SUM(ISNULL(d.[decRevenue], 0)) - SUM(ISNULL(d.[decCOGS], 0)) AS decimal(19,4)) AS [PROFIT]
    FROM [dbo].[tblInvTrackingDT] d
    INNER JOIN [dbo].[tblInvTracking] t ON t.[lngInvTrackID] = d.[lngInvTrackID]
    INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = d.[strPartNumber]
    WHERE t.[dteJournalDate] >= @SQStart AND t.[dteJournalDate] < DATEADD(day, 1, @SQEnd)
      AND (ISNULL(@IsAllItemCategory, 1) = 1 OR i.[strCategory] = @SQPartCategory)
      AND (ISNULL(@IsAllItem, 1) = 1 OR i.[strPartNumber] = @SQPartNumber)
      AND (ISNULL(@IsAllWarehouse, 1) = 1 OR d.[strLocName] = @SQWarehouse)
    GROUP BY i.[strPartNumber], i.[strDesc]
    ORDER BY i.[strPartNumber];
END
GO

-- Stock position per item (one warehouse or all): on hand, on sales orders, on purchase orders,
-- the re-order point and what to order to reach it.
CREATE PROCEDURE [dbo].[prGetItemQuantityData]
    @IsAllWarehouse bit = 1,
    @SQWarehouse nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    WITH q AS (
        SELECT e.[strPartNumber], SUM(ISNULL(e.[decOnHand], 0)) AS [OnHand], SUM(ISNULL(e.[decAlloc], 0)) AS [SalesOrder],
            SUM(ISNULL(e.[decOnOrder], 0)) AS [PurchaseOrder], SUM(ISNULL(e.[intReorderPoint], 0)) AS [ReOrder]
        FROM [dbo].[tblInvExt] e
        WHERE ISNULL(@IsAllWarehouse, 1) = 1 OR e.[strLocName] = @SQWarehouse
        GROUP BY e.[strPartNumber])
    SELECT i.[strPartNumber] AS [ItemNo], i.[strDesc] AS [ItemDesc],
        CAST(CASE WHEN q.[ReOrder] - (q.[OnHand] - q.[SalesOrder] + q.[PurchaseOrder]) > 0 THEN q.[ReOrder] - (q.[OnHand] - q.[SalesOrder] + q.[PurchaseOrder]) ELSE 0 END AS decimal(19,4)) AS [ToOrder],
        CAST(q.[ReOrder] AS decimal(19,4)) AS [ReOrder], CAST(q.[OnHand] AS decimal(19,4)) AS [OnHand],
        CAST(q.[SalesOrder] AS decimal(19,4)) AS [SalesOrder], CAST(q.[PurchaseOrder] AS decimal(19,4)) AS [PurchaseOrder]
    FROM q INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = q.[strPartNumber]
    WHERE ISNULL(i.[bitInactive], 0) = 0 AND ISNULL(i.[intType], 0) <> 4
    ORDER BY i.[strPartNumber];
END
GO

-- Documents per user in the period: how many and their value, per kind of document.
CREATE PROCEDURE [dbo].[prGetUserPerformanceData]
    @StartDate datetime,
    @EndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @e datetime = DATEADD(day, 1, @EndDate);
    SELECT u.[strUserName] AS [UserName],
        (SELECT COUNT(*) FROM [dbo].[tblOrderDoc] o WHERE o.[strUserName] = u.[strUserName] AND o.[intDocType] = 2 AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [SalesQuotesQty],
        (SELECT CAST(ISNULL(SUM(o.[decSubTotal]), 0) AS decimal(19,4)) FROM [dbo].[tblOrderDoc] o WHERE o.[strUserName] = u.[strUserName] AND o.[intDocType] = 2 AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [SalesQuotesValue],
        (SELECT COUNT(*) FROM [dbo].[tblOrderDoc] o WHERE o.[strUserName] = u.[strUserName] AND o.[intDocType] = 1 AND o.[strOrdDocID] NOT LIKE 'CR%' AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [SalesOrdersQty],
        (SELECT CAST(ISNULL(SUM(o.[decSubTotal]), 0) AS decimal(19,4)) FROM [dbo].[tblOrderDoc] o WHERE o.[strUserName] = u.[strUserName] AND o.[intDocType] = 1 AND o.[strOrdDocID] NOT LIKE 'CR%' AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [SalesOrdersValue],
        (SELECT COUNT(*) FROM [dbo].[tblOrderDoc] o WHERE o.[strUserName] = u.[strUserName] AND o.[strOrdDocID] LIKE 'CR%' AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [CreditRequestQty],
        (SELECT CAST(ISNULL(SUM(o.[decSubTotal]), 0) AS decimal(19,4)) FROM [dbo].[tblOrderDoc] o WHERE o.[strUserName] = u.[strUserName] AND o.[strOrdDocID] LIKE 'CR%' AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [CreditRequestValue],
        (SELECT COUNT(*) FROM [dbo].[tblInvoiceDoc] i WHERE i.[strUserName] = u.[strUserName] AND ISNULL(i.[decSubTotal], 0) >= 0 AND i.[dteJournalDate] >= @StartDate AND i.[dteJournalDate] < @e) AS [SalesInvoicesQty],
        (SELECT CAST(ISNULL(SUM(i.[decSubTotal]), 0) AS decimal(19,4)) FROM [dbo].[tblInvoiceDoc] i WHERE i.[strUserName] = u.[strUserName] AND ISNULL(i.[decSubTotal], 0) >= 0 AND i.[dteJournalDate] >= @StartDate AND i.[dteJournalDate] < @e) AS [SalesInvoicesValue],
        (SELECT COUNT(*) FROM [dbo].[tblInvoiceDoc] i WHERE i.[strUserName] = u.[strUserName] AND ISNULL(i.[decSubTotal], 0) < 0 AND i.[dteJournalDate] >= @StartDate AND i.[dteJournalDate] < @e) AS [CreditNoteQty],
        (SELECT CAST(ISNULL(-SUM(i.[decSubTotal]), 0) AS decimal(19,4)) FROM [dbo].[tblInvoiceDoc] i WHERE i.[strUserName] = u.[strUserName] AND ISNULL(i.[decSubTotal], 0) < 0 AND i.[dteJournalDate] >= @StartDate AND i.[dteJournalDate] < @e) AS [CreditNoteValue],
        (SELECT COUNT(*) FROM [dbo].[tblOrderDocP] o WHERE o.[strUserName] = u.[strUserName] AND o.[intDocType] = 2 AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [PurchaseQuoteQty],
        (SELECT CAST(ISNULL(SUM(o.[decSubTotal]), 0) AS decimal(19,4)) FROM [dbo].[tblOrderDocP] o WHERE o.[strUserName] = u.[strUserName] AND o.[intDocType] = 2 AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [PurchaseQuoteValue],
        (SELECT COUNT(*) FROM [dbo].[tblOrderDocP] o WHERE o.[strUserName] = u.[strUserName] AND o.[intDocType] = 1 AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [PurchaseOrderQty],
        (SELECT CAST(ISNULL(SUM(o.[decSubTotal]), 0) AS decimal(19,4)) FROM [dbo].[tblOrderDocP] o WHERE o.[strUserName] = u.[strUserName] AND o.[intDocType] = 1 AND o.[dteJournalDate] >= @StartDate AND o.[dteJournalDate] < @e) AS [PurchaseOrderValue],
        (SELECT COUNT(*) FROM [dbo].[tblInvoiceDocP] p WHERE p.[strUserName] = u.[strUserName] AND ISNULL(p.[decSubTotal], 0) >= 0 AND p.[dteJournalDate] >= @StartDate AND p.[dteJournalDate] < @e) AS [PurchaseInvoiceQty],
        (SELECT CAST(ISNULL(SUM(p.[decSubTotal]), 0) AS decimal(19,4)) FROM [dbo].[tblInvoiceDocP] p WHERE p.[strUserName] = u.[strUserName] AND ISNULL(p.[decSubTotal], 0) >= 0 AND p.[dteJournalDate] >= @StartDate AND p.[dteJournalDate] < @e) AS [PurchaseInvoiceValue],
        (SELECT COUNT(*) FROM [dbo].[tblInvoiceDocP] p WHERE p.[strUserName] = u.[strUserName] AND ISNULL(p.[decSubTotal], 0) < 0 AND p.[dteJournalDate] >= @StartDate AND p.[dteJournalDate] < @e) AS [DebitNoteQty],
        (SELECT CAST(ISNULL(-SUM(p.[decSubTotal]), 0) AS decimal(19,4)) FROM [dbo].[tblInvoiceDocP] p WHERE p.[strUserName] = u.[strUserName] AND ISNULL(p.[decSubTotal], 0) < 0 AND p.[dteJournalDate] >= @StartDate AND p.[dteJournalDate] < @e) AS [DebitNoteValue]
    FROM [dbo].[tblUsers] u
    ORDER BY u.[strUserName];
END
GO

-- ===================== Warehouse dashboard: pick tickets (010 DAL.27, 001 UCDash_Warehouse) =====================
-- Pick tickets still open (not picked) dated in the period, per ticket: the order, customer,
-- location, the order's department, lines and lines not fully picked.
CREATE PROCEDURE [dbo].[prGetOpenPickTicketsData]
    @WHJournalStartDate datetime,
    @WHJournalEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT p.[strPkTkDocID], p.[strOrdDocID], p.[strCustName], p.[dteJournalDate], p.[dteRequired], p.[strUserName],
        (SELECT MIN(d.[strLocation]) FROM [dbo].[tblPickTicketsDT] d WHERE d.[strPkTkDocId] = p.[strPkTkDocID]) AS [Location],
        o.[intDept] AS [Department],
        (SELECT COUNT(*) FROM [dbo].[tblPickTicketsDT] d WHERE d.[strPkTkDocId] = p.[strPkTkDocID]) AS [TotalItems],
        (SELECT COUNT(*) FROM [dbo].[tblPickTicketsDT] d WHERE d.[strPkTkDocId] = p.[strPkTkDocID] AND ISNULL(d.[decQtyPicked], 0) < ISNULL(d.[decQty], 0)) AS [ItemsRemain],
        CASE WHEN ISNULL(p.[bitPicked], 0) = 1 THEN 'Picked'
             WHEN EXISTS (SELECT 1 FROM [dbo].[tblPickTicketsDT] d WHERE d.[strPkTkDocId] = p.[strPkTkDocID] AND ISNULL(d.[decQtyPicked], 0) <> 0) THEN 'Partly picked'
             ELSE 'Not picked' END AS [PickStatus]
    FROM [dbo].[tblPickTickets] p
    LEFT JOIN [dbo].[tblOrderDoc] o ON o.[strOrdDocID] = p.[strOrdDocID]
    WHERE ISNULL(p.[bitCleared], 0) = 0 AND ISNULL(p.[bitPicked], 0) = 0
      AND p.[dteJournalDate] >= @WHJournalStartDate AND p.[dteJournalDate] < DATEADD(day, 1, @WHJournalEndDate)
    ORDER BY p.[dteRequired], p.[strPkTkDocID];
END
GO

-- Pick tickets picked or closed, dated in the period.
CREATE PROCEDURE [dbo].[prGetClosedPickTicketsData]
    @WHCPTJournalStartDate datetime,
    @WHCPTJournalEndDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT p.[strPkTkDocID], p.[strOrdDocID], p.[strCustName], p.[dteJournalDate], p.[dteRequired], p.[strUserName], p.[dtePicked],
        (SELECT MIN(d.[strLocation]) FROM [dbo].[tblPickTicketsDT] d WHERE d.[strPkTkDocId] = p.[strPkTkDocID]) AS [Location],
        o.[intDept] AS [Department],
        (SELECT COUNT(*) FROM [dbo].[tblPickTicketsDT] d WHERE d.[strPkTkDocId] = p.[strPkTkDocID]) AS [TotalItems],
        (SELECT COUNT(*) FROM [dbo].[tblPickTicketsDT] d WHERE d.[strPkTkDocId] = p.[strPkTkDocID] AND ISNULL(d.[decQtyPicked], 0) < ISNULL(d.[decQty], 0)) AS [ItemsRemain],
        CASE WHEN ISNULL(p.[bitPicked], 0) = 1 THEN 'Picked' ELSE 'Closed' END AS [PickStatus]
    FROM [dbo].[tblPickTickets] p
    LEFT JOIN [dbo].[tblOrderDoc] o ON o.[strOrdDocID] = p.[strOrdDocID]
    WHERE (ISNULL(p.[bitCleared], 0) = 1 OR ISNULL(p.[bitPicked], 0) = 1)
      AND p.[dteJournalDate] >= @WHCPTJournalStartDate AND p.[dteJournalDate] < DATEADD(day, 1, @WHCPTJournalEndDate)
    ORDER BY p.[dteJournalDate], p.[strPkTkDocID];
END
GO

-- ===================== Bins (010 DAL.30/DAL.32, 001 winInvLocBinPicker, WinAssigntemsToBin) =====================
-- The bins of a location for picking an item's bin: what the item has in each (available, max),
-- and the bin's user restrictions (NoOfBinCode users listed; UserName is the given user when
-- listed). @SQstrBinIds keeps to the listed bin ids; zero on hand bins only when asked.
CREATE PROCEDURE [dbo].[prGetLocationBins]
    @SQstrLocationName nvarchar(255),
    @SQstrPartNumber nvarchar(100) = NULL,
    @SQstrSearchText nvarchar(255) = NULL,
    @SQstrBinIds nvarchar(max) = NULL,
    @SQblnZeroOnHand bit = 0,
    @SQstrUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT b.[lngId] AS [lngBinId], b.[strBinCode], b.[strDescription], CAST(0 AS decimal(19,4)) AS [decIssueQty],
        CAST(ISNULL(e.[decAvail], 0) AS decimal(19,4)) AS [decAvail], CAST(ISNULL(e.[decMaximumQty], 0) AS decimal(19,4)) AS [decMaximumQty],
        CAST(ISNULL(e.[decOnHand], 0) AS decimal(19,4)) AS [decOnHand], CAST(ISNULL(i.[bitInvSerialType], 0) AS bit) AS [bitInvSerialType],
        CAST(0 AS decimal(19,4)) AS [decOldQty], CAST(ISNULL(b.[bitPickingBin], 0) AS bit) AS [bitPickingBin],
        CAST((SELECT COUNT(*) FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode]) AS int) AS [NoOfBinCode],
        ISNULL((SELECT TOP 1 s.[strUserName] FROM [dbo].[tblInvLocBinSec] s WHERE s.[strLocName] = b.[strLocName] AND s.[strBinCode] = b.[strBinCode] AND s.[strUserName] = @SQstrUserName), '') AS [UserName]
    FROM [dbo].[tblInvLocBin] b
    LEFT JOIN [dbo].[tblInvExtBin] e ON e.[lngBinId] = b.[lngId] AND e.[strLocName] = b.[strLocName] AND e.[strPartNumber] = @SQstrPartNumber
    LEFT JOIN [dbo].[tblInv] i ON i.[strPartNumber] = @SQstrPartNumber
    WHERE b.[strLocName] = @SQstrLocationName AND ISNULL(b.[bitInactive], 0) = 0
      AND (e.[lngBinId] IS NOT NULL OR @SQstrPartNumber IS NULL OR @SQstrPartNumber = '')
      AND (ISNULL(@SQblnZeroOnHand, 0) = 1 OR ISNULL(e.[decOnHand], 0) <> 0)
      AND (@SQstrSearchText IS NULL OR @SQstrSearchText = '' OR b.[strBinCode] LIKE '%' + @SQstrSearchText + '%' OR b.[strDescription] LIKE '%' + @SQstrSearchText + '%')
      AND (@SQstrBinIds IS NULL OR @SQstrBinIds = '' OR CAST(b.[lngId] AS nvarchar(20)) IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQstrBinIds, ',')))
    ORDER BY b.[strBinCode];
END
GO

-- The location's items with their settings and quantities in the bin.
CREATE PROCEDURE [dbo].[prGetItemsForInvLocationBin]
    @SQstrLocationName nvarchar(255),
    @SQstrBinCode nvarchar(100)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT x.[strPartNumber], i.[strDesc], CAST(ISNULL(e.[decMaximumQty], 0) AS decimal(19,4)) AS [decMaximumQty],
        CAST(ISNULL(e.[bitAllowed], 0) AS bit) AS [bitAllowed], CAST(ISNULL(e.[bitDefault], 0) AS bit) AS [bitDefault],
        CAST(ISNULL(e.[decOnHand], 0) AS decimal(19,4)) AS [intOnHand], CAST(ISNULL(e.[decAlloc], 0) AS decimal(19,4)) AS [intAlloc], CAST(ISNULL(e.[decAvail], 0) AS decimal(19,4)) AS [intAvail],
        b.[lngId] AS [lngBinId]
    FROM [dbo].[tblInvExt] x
    INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = x.[strPartNumber]
    INNER JOIN [dbo].[tblInvLocBin] b ON b.[strLocName] = x.[strLocName] AND b.[strBinCode] = @SQstrBinCode
    LEFT JOIN [dbo].[tblInvExtBin] e ON e.[strPartNumber] = x.[strPartNumber] AND e.[strLocName] = x.[strLocName] AND e.[lngBinId] = b.[lngId]
    WHERE x.[strLocName] = @SQstrLocationName AND ISNULL(i.[intType], 0) <> 4
    ORDER BY x.[strPartNumber];
END
GO

-- ===================== GL reports: chart of accounts, trial balance (010 DAL.2x, 001 ucRpt*) =====================
-- The year a report reads: the current year's tables, last year's (LY) or a history year
-- (Hist, by uidYearID).
-- Every account with all its settings, in the table's column order (the report reads by position).
CREATE PROCEDURE [dbo].[SPRptListAccountsLoadQuery_1]
    @rbCurrentYear_IsChecked bit = 1
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@rbCurrentYear_IsChecked, 1) = 1
        SELECT ISNULL(a.[intGLNumber], '') AS [intGLNumber],
        ISNULL(a.[strDesc], '') AS [strDesc],
        CAST(ISNULL(a.[intAccType], 0) AS int) AS [intAccType],
        CAST(ISNULL(a.[intGroupCode], 0) AS int) AS [intGroupCode],
        CAST(ISNULL(a.[intAccClass], 0) AS int) AS [intAccClass],
        CAST(ISNULL(a.[bitInactive], 0) AS bit) AS [bitInactive],
        CAST(ISNULL(a.[decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance],
        CAST(ISNULL(a.[decBalance], 0) AS decimal(19,4)) AS [decBalance],
        CAST(ISNULL(a.[decLYOpenBalance], 0) AS decimal(19,4)) AS [decLYOpenBalance],
        CAST(ISNULL(a.[decLYEndBalance], 0) AS decimal(19,4)) AS [decLYEndBalance],
        CAST(ISNULL(a.[bitBank], 0) AS bit) AS [bitBank],
        CAST(ISNULL(a.[bitRecon], 0) AS bit) AS [bitRecon],
        CAST(ISNULL(a.[bitInventory], 0) AS bit) AS [bitInventory],
        CAST(ISNULL(a.[bitBudget], 0) AS bit) AS [bitBudget],
        CAST(ISNULL(a.[bitUsed], 0) AS bit) AS [bitUsed],
        CAST(ISNULL(a.[bitUsedLY], 0) AS bit) AS [bitUsedLY],
        CAST(ISNULL(a.[bitLinkREarnings], 0) AS bit) AS [bitLinkREarnings],
        CAST(ISNULL(a.[bitLinkCEarnings], 0) AS bit) AS [bitLinkCEarnings],
        CAST(ISNULL(a.[bitLinkAP], 0) AS bit) AS [bitLinkAP],
        CAST(ISNULL(a.[bitLinkPurDisc], 0) AS bit) AS [bitLinkPurDisc],
        CAST(ISNULL(a.[bitLinkAR], 0) AS bit) AS [bitLinkAR],
        CAST(ISNULL(a.[bitLinkSalesDisc], 0) AS bit) AS [bitLinkSalesDisc],
        CAST(ISNULL(a.[bitLinkAssCosts], 0) AS bit) AS [bitLinkAssCosts],
        CAST(ISNULL(a.[bitLinkAdjWriteOff], 0) AS bit) AS [bitLinkAdjWriteOff],
        CAST(ISNULL(a.[bitIsLinkedAccount], 0) AS bit) AS [bitIsLinkedAccount],
        CAST(ISNULL(a.[bitDefBank], 0) AS bit) AS [bitDefBank],
        CAST(ISNULL(a.[bitLinkDeposit], 0) AS bit) AS [bitLinkDeposit],
        CAST(ISNULL(a.[bitLinkPrePay], 0) AS bit) AS [bitLinkPrePay],
        ISNULL(a.[strField1], '') AS [strField1],
        ISNULL(a.[strField2], '') AS [strField2],
        ISNULL(a.[strField3], '') AS [strField3],
        ISNULL(a.[strField4], '') AS [strField4],
        ISNULL(a.[strField5], '') AS [strField5],
        ISNULL(a.[strField6], '') AS [strField6],
        CAST(ISNULL(a.[bitLinkExc], 0) AS bit) AS [bitLinkExc],
        CAST(ISNULL(a.[bitAllowCenters], 0) AS bit) AS [bitAllowCenters],
        CAST(ISNULL(a.[intCheqNumber], 0) AS int) AS [intCheqNumber],
        ISNULL(a.[strCurrency], '') AS [strCurrency],
        CAST(ISNULL(a.[decOpenBalanceF], 0) AS decimal(19,4)) AS [decOpenBalanceF],
        CAST(ISNULL(a.[decBalanceF], 0) AS decimal(19,4)) AS [decBalanceF],
        CAST(ISNULL(a.[decLYOpenBalanceF], 0) AS decimal(19,4)) AS [decLYOpenBalanceF],
        CAST(ISNULL(a.[decLYEndBalanceF], 0) AS decimal(19,4)) AS [decLYEndBalanceF],
        CAST(ISNULL(a.[bitLinkGRV], 0) AS bit) AS [bitLinkGRV],
        CAST(ISNULL(a.[bitLinkAddCost], 0) AS bit) AS [bitLinkAddCost],
        CAST(ISNULL(a.[bitLinkDelAdvice], 0) AS bit) AS [bitLinkDelAdvice],
        CAST(ISNULL(a.[bitLinkWIP], 0) AS bit) AS [bitLinkWIP],
        CAST(ISNULL(a.[bitLinkManStandardCost], 0) AS bit) AS [bitLinkManStandardCost]
        FROM [dbo].[tblAccounts] a ORDER BY a.[intGLNumber];
    ELSE
        SELECT ISNULL(a.[intGLNumber], '') AS [intGLNumber],
        ISNULL(a.[strDesc], '') AS [strDesc],
        CAST(ISNULL(a.[intAccType], 0) AS int) AS [intAccType],
        CAST(ISNULL(a.[intGroupCode], 0) AS int) AS [intGroupCode],
        CAST(ISNULL(a.[intAccClass], 0) AS int) AS [intAccClass],
        CAST(ISNULL(a.[bitInactive], 0) AS bit) AS [bitInactive],
        CAST(ISNULL(a.[decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance],
        CAST(ISNULL(a.[decBalance], 0) AS decimal(19,4)) AS [decBalance],
        CAST(ISNULL(a.[decLYOpenBalance], 0) AS decimal(19,4)) AS [decLYOpenBalance],
        CAST(ISNULL(a.[decLYEndBalance], 0) AS decimal(19,4)) AS [decLYEndBalance],
        CAST(ISNULL(a.[bitBank], 0) AS bit) AS [bitBank],
        CAST(ISNULL(a.[bitRecon], 0) AS bit) AS [bitRecon],
        CAST(ISNULL(a.[bitInventory], 0) AS bit) AS [bitInventory],
        CAST(ISNULL(a.[bitBudget], 0) AS bit) AS [bitBudget],
        CAST(ISNULL(a.[bitUsed], 0) AS bit) AS [bitUsed],
        CAST(ISNULL(a.[bitUsedLY], 0) AS bit) AS [bitUsedLY],
        CAST(ISNULL(a.[bitLinkREarnings], 0) AS bit) AS [bitLinkREarnings],
        CAST(ISNULL(a.[bitLinkCEarnings], 0) AS bit) AS [bitLinkCEarnings],
        CAST(ISNULL(a.[bitLinkAP], 0) AS bit) AS [bitLinkAP],
        CAST(ISNULL(a.[bitLinkPurDisc], 0) AS bit) AS [bitLinkPurDisc],
        CAST(ISNULL(a.[bitLinkAR], 0) AS bit) AS [bitLinkAR],
        CAST(ISNULL(a.[bitLinkSalesDisc], 0) AS bit) AS [bitLinkSalesDisc],
        CAST(ISNULL(a.[bitLinkAssCosts], 0) AS bit) AS [bitLinkAssCosts],
        CAST(ISNULL(a.[bitLinkAdjWriteOff], 0) AS bit) AS [bitLinkAdjWriteOff],
        CAST(ISNULL(a.[bitIsLinkedAccount], 0) AS bit) AS [bitIsLinkedAccount],
        CAST(ISNULL(a.[bitDefBank], 0) AS bit) AS [bitDefBank],
        CAST(ISNULL(a.[bitLinkDeposit], 0) AS bit) AS [bitLinkDeposit],
        CAST(ISNULL(a.[bitLinkPrePay], 0) AS bit) AS [bitLinkPrePay],
        ISNULL(a.[strField1], '') AS [strField1],
        ISNULL(a.[strField2], '') AS [strField2],
        ISNULL(a.[strField3], '') AS [strField3],
        ISNULL(a.[strField4], '') AS [strField4],
        ISNULL(a.[strField5], '') AS [strField5],
        ISNULL(a.[strField6], '') AS [strField6],
        CAST(ISNULL(a.[bitLinkExc], 0) AS bit) AS [bitLinkExc],
        CAST(ISNULL(a.[bitAllowCenters], 0) AS bit) AS [bitAllowCenters],
        CAST(ISNULL(a.[intCheqNumber], 0) AS int) AS [intCheqNumber],
        ISNULL(a.[strCurrency], '') AS [strCurrency],
        CAST(ISNULL(a.[decOpenBalanceF], 0) AS decimal(19,4)) AS [decOpenBalanceF],
        CAST(ISNULL(a.[decBalanceF], 0) AS decimal(19,4)) AS [decBalanceF],
        CAST(ISNULL(a.[decLYOpenBalanceF], 0) AS decimal(19,4)) AS [decLYOpenBalanceF],
        CAST(ISNULL(a.[decLYEndBalanceF], 0) AS decimal(19,4)) AS [decLYEndBalanceF],
        CAST(ISNULL(a.[bitLinkGRV], 0) AS bit) AS [bitLinkGRV],
        CAST(ISNULL(a.[bitLinkAddCost], 0) AS bit) AS [bitLinkAddCost],
        CAST(ISNULL(a.[bitLinkDelAdvice], 0) AS bit) AS [bitLinkDelAdvice],
        CAST(ISNULL(a.[bitLinkWIP], 0) AS bit) AS [bitLinkWIP],
        CAST(ISNULL(a.[bitLinkManStandardCost], 0) AS bit) AS [bitLinkManStandardCost]
        FROM [dbo].[tblAccountsLY] a ORDER BY a.[intGLNumber];
END
GO

-- Trial balance: account, description, balance (in the account's normal sign) and type.
CREATE PROCEDURE [dbo].[SPRptTrialBalLoadQuery_1]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([decBalance], 0) AS decimal(19,4)) AS [decBalance], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType]
        FROM [dbo].[tblAccountsHist] WHERE [uidYearID] = @SQuidYearID AND ISNULL([decBalance], 0) <> 0 ORDER BY [intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([decBalance], 0) AS decimal(19,4)) AS [decBalance], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType]
        FROM [dbo].[tblAccountsLY] WHERE ISNULL([decBalance], 0) <> 0 ORDER BY [intGLNumber];
    ELSE
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([decBalance], 0) AS decimal(19,4)) AS [decBalance], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType]
        FROM [dbo].[tblAccounts] WHERE ISNULL([decBalance], 0) <> 0 ORDER BY [intGLNumber];
END
GO

-- As at a date: per account, what was posted after it, in the account's normal sign and turned
-- round (the report adds it to the balance to take it back off). Credit-normal types are
-- liabilities (2), equity (3) and income (4).
CREATE PROCEDURE [dbo].[SPRptTrialBalLoadQuery_2]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL,
    @SQAsAtDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    CREATE TABLE #m ([intGLNumber] nvarchar(50), [decAmount] decimal(19,4));
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        INSERT INTO #m SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEntHist] e INNER JOIN [dbo].[tblJournalHist] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[uidYearID] = @SQuidYearID AND j.[dteJournalDate] >= DATEADD(day, 1, @SQAsAtDate);
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        INSERT INTO #m SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEntLY] e INNER JOIN [dbo].[tblJournalLY] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] >= DATEADD(day, 1, @SQAsAtDate);
    ELSE
        INSERT INTO #m SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEnt] e INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] >= DATEADD(day, 1, @SQAsAtDate);
    SELECT m.[intGLNumber], CAST(CASE WHEN a.[intAccType] IN (2, 3, 4) THEN SUM(ISNULL(m.[decAmount], 0)) ELSE -SUM(ISNULL(m.[decAmount], 0)) END AS decimal(19,4)) AS [decAmount]
    FROM #m m LEFT JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = m.[intGLNumber]
    GROUP BY m.[intGLNumber], a.[intAccType]
    HAVING SUM(ISNULL(m.[decAmount], 0)) <> 0
    ORDER BY m.[intGLNumber];
END
GO

-- Movement trial balance: the accounts (number, description, balance, type), every account listed.
CREATE PROCEDURE [dbo].[SPRptTrialBalMovementLoadQuery_1]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([decBalance], 0) AS decimal(19,4)) AS [decBalance], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType]
        FROM [dbo].[tblAccountsHist] WHERE [uidYearID] = @SQuidYearID ORDER BY [intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([decBalance], 0) AS decimal(19,4)) AS [decBalance], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType]
        FROM [dbo].[tblAccountsLY] ORDER BY [intGLNumber];
    ELSE
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([decBalance], 0) AS decimal(19,4)) AS [decBalance], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType]
        FROM [dbo].[tblAccounts] ORDER BY [intGLNumber];
END
GO

-- What was posted to each account between the two dates, in the account's normal sign.
CREATE PROCEDURE [dbo].[SPRptTrialBalMovementLoadQuery_2]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL,
    @SQFromDate datetime,
    @SQToDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    CREATE TABLE #m ([intGLNumber] nvarchar(50), [decAmount] decimal(19,4));
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        INSERT INTO #m SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEntHist] e INNER JOIN [dbo].[tblJournalHist] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[uidYearID] = @SQuidYearID AND j.[dteJournalDate] >= @SQFromDate AND j.[dteJournalDate] < DATEADD(day, 1, @SQToDate);
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        INSERT INTO #m SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEntLY] e INNER JOIN [dbo].[tblJournalLY] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] >= @SQFromDate AND j.[dteJournalDate] < DATEADD(day, 1, @SQToDate);
    ELSE
        INSERT INTO #m SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEnt] e INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] >= @SQFromDate AND j.[dteJournalDate] < DATEADD(day, 1, @SQToDate);
    SELECT m.[intGLNumber], CAST(CASE WHEN a.[intAccType] IN (2, 3, 4) THEN -SUM(ISNULL(m.[decAmount], 0)) ELSE SUM(ISNULL(m.[decAmount], 0)) END AS decimal(19,4)) AS [decAmount]
    FROM #m m LEFT JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = m.[intGLNumber]
    GROUP BY m.[intGLNumber], a.[intAccType]
    ORDER BY m.[intGLNumber];
END
GO

-- ===================== Tables the business services read and write (Palladium.BusinessService) =====================
CREATE TABLE [dbo].[tblAbbreviations] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strAbbreviation] nvarchar(100) NOT NULL,
    [strFullForm] nvarchar(255) NULL,
    [bitInactive] bit NULL DEFAULT 0,
    [dteDateAdded] datetime NULL,
    CONSTRAINT [PK_tblAbbreviations] PRIMARY KEY ([lngID])
)
GO

CREATE TABLE [dbo].[tblUsersAccessTree] (
    [lngId] bigint NOT NULL,
    [intLevel] int NULL,
    [strTitle] nvarchar(255) NULL,
    [strDisplayOrder] nvarchar(50) NULL,
    [strTabName] nvarchar(100) NULL,
    [bitCustomCube] bit NULL DEFAULT 0,
    [intParentId] int NULL,
    [strGroup] nvarchar(100) NULL,
    CONSTRAINT [PK_tblUsersAccessTree] PRIMARY KEY ([lngId])
)
GO

CREATE TABLE [dbo].[tblPOSDrTenderTypes] (
    [strDrawerName] nvarchar(100) NOT NULL,
    [strTenderTypeName] nvarchar(100) NOT NULL,
    [bitUsed] bit NULL DEFAULT 0,
    CONSTRAINT [PK_tblPOSDrTenderTypes] PRIMARY KEY ([strDrawerName], [strTenderTypeName])
)
GO

CREATE TABLE [dbo].[tblEFTDetails] (
    [lngID] bigint IDENTITY(1,1) NOT NULL,
    [strInvoiceDocID] nvarchar(100) NULL,
    [strEFTType] nvarchar(50) NULL,
    [intModuleType] int NULL,
    [strRequestData] nvarchar(max) NULL,
    [strResponseData] nvarchar(max) NULL,
    [dteCreated] datetime NULL,
    CONSTRAINT [PK_tblEFTDetails] PRIMARY KEY ([lngID])
)
GO

-- ===================== Tax reports (010 DAL.25, 001 ucRptTaxes) =====================
-- Tax lines in the period (all codes, or the comma list in @SQCriteria): name, status,
-- refundable, type, date, document (the payment for discount adjustments, the cash book line's
-- account and comment for cash book entries, else the vendor/customer, by name when asked),
-- amounts, tax id, module, document number, VAT number, payment id.
CREATE PROCEDURE [dbo].[SPRptTaxesLoadQuery_1]
    @optAll_IsChecked bit = 1,
    @SQCriteria nvarchar(max) = NULL,
    @SQStart datetime,
    @SQFinish datetime,
    @SQDisplayNames bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[strTaxName], CAST(ISNULL(d.[intStatus], 0) AS int) AS [intStatus], CAST(ISNULL(d.[bitRefundable], 0) AS bit) AS [bitRefundable], CAST(ISNULL(d.[intType], 0) AS int) AS [intType], t.[dteJournalDate],
        ISNULL(CASE WHEN t.[strDocNumber] = 'Discount Adj'
            THEN CASE WHEN t.[intModule] = 5 THEN ISNULL((SELECT TOP 1 p.[strSource] FROM [dbo].[tblCustPay] p WHERE p.[lngJourID] = t.[lngJournalID] AND p.[dteJournalDate] = t.[dteJournalDate]), '')
                      ELSE ISNULL((SELECT TOP 1 p.[strSource] FROM [dbo].[tblVendPay] p WHERE p.[lngJourID] = t.[lngJournalID] AND p.[dteJournalDate] = t.[dteJournalDate]), '') END + ', ' + t.[strDocNumber]
            ELSE t.[strDocNumber] + ', ' + CASE WHEN je1.[strJEDocID] IS NOT NULL THEN CAST(je1.[intGLNumber] AS nvarchar(50)) + ', ' + ISNULL(je1.[strLineComment], '')
                                                WHEN je2.[strJEDocID] IS NOT NULL THEN CAST(je2.[intGLNumber] AS nvarchar(50)) + ', ' + ISNULL(je2.[strLineComment], '')
                                                ELSE CASE WHEN ISNULL(@SQDisplayNames, 0) = 1 THEN ISNULL(CASE t.[intModule] WHEN 1 THEN (SELECT TOP 1 NULLIF(v.[strVendDesc], '') FROM [dbo].[tblVendors] v WHERE v.[strVendName] = t.[strVendCustName]) ELSE (SELECT TOP 1 NULLIF(c.[strCustDesc], '') FROM [dbo].[tblCustomers] c WHERE c.[strCustName] = t.[strVendCustName]) END, t.[strVendCustName]) ELSE t.[strVendCustName] END END END, '') AS [Document],
        CAST(ISNULL(d.[decAmtSubTax], 0) AS decimal(19,4)) AS [decAmtSubTax], CAST(ISNULL(d.[decTaxAmt], 0) AS decimal(19,4)) AS [decTaxAmt], CAST(ISNULL(d.[decTotOthTax], 0) AS decimal(19,4)) AS [decTotOthTax],
        t.[lngTaxID], CAST(ISNULL(t.[intModule], 0) AS int) AS [intModule], t.[strDocNumber],
        ISNULL(CASE t.[intModule] WHEN 1 THEN (SELECT TOP 1 v.[strVAT] FROM [dbo].[tblVendors] v WHERE v.[strVendName] = t.[strVendCustName]) ELSE (SELECT TOP 1 c.[strVAT] FROM [dbo].[tblCustomers] c WHERE c.[strCustName] = t.[strVendCustName]) END, '') AS [strVendCustVatNo],
        CAST(ISNULL(CASE WHEN t.[strDocNumber] = 'Discount Adj' THEN CASE WHEN t.[intModule] = 5 THEN (SELECT TOP 1 p.[lngCustPayID] FROM [dbo].[tblCustPay] p WHERE p.[lngJourID] = t.[lngJournalID] AND p.[dteJournalDate] = t.[dteJournalDate])
                                ELSE (SELECT TOP 1 p.[lngVendPayID] FROM [dbo].[tblVendPay] p WHERE p.[lngJourID] = t.[lngJournalID] AND p.[dteJournalDate] = t.[dteJournalDate]) END END, 0) AS int) AS [lngPayID]
    FROM [dbo].[tblTax] t
    INNER JOIN [dbo].[tblTaxDT] d ON d.[lngTaxID] = t.[lngTaxID]
    LEFT JOIN [dbo].[tblJournalEntryDocCBDT] je1 ON je1.[strJEDocID] = t.[strDocNumber] AND je1.[intLineNo] = d.[intLine] AND t.[intModule] = 5 AND t.[intType] = 1 AND je1.[intType] = 0 AND t.[strDocNumber] <> 'Discount Adj'
    LEFT JOIN [dbo].[tblJournalEntryDocCBDT] je2 ON je2.[strJEDocID] = t.[strDocNumber] AND je2.[intLineNo] = d.[intLine] AND t.[intModule] = 3 AND t.[intType] = 2 AND je2.[intType] = 1 AND t.[strDocNumber] <> 'Discount Adj'
    WHERE t.[dteJournalDate] BETWEEN @SQStart AND @SQFinish
      AND (ISNULL(@optAll_IsChecked, 1) = 1 OR d.[strTaxCode] IN (SELECT DISTINCT [Value] FROM [dbo].[fnSplitStringAsTable](@SQCriteria, ',')))
    ORDER BY d.[strTaxName], d.[intStatus], d.[bitRefundable], d.[intType], t.[dteJournalDate];
END
GO

-- The same lines grouped by tax code: the code and its description follow.
CREATE PROCEDURE [dbo].[SPRptTaxesLoadQuery_7]
    @optAll_IsChecked bit = 1,
    @SQCriteria nvarchar(max) = NULL,
    @SQStart datetime,
    @SQFinish datetime,
    @SQDisplayNames bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[strTaxName], CAST(ISNULL(d.[intStatus], 0) AS int) AS [intStatus], CAST(ISNULL(d.[bitRefundable], 0) AS bit) AS [bitRefundable], CAST(ISNULL(d.[intType], 0) AS int) AS [intType], t.[dteJournalDate],
        ISNULL(CASE WHEN t.[strDocNumber] = 'Discount Adj'
            THEN CASE WHEN t.[intModule] = 5 THEN ISNULL((SELECT TOP 1 p.[strSource] FROM [dbo].[tblCustPay] p WHERE p.[lngJourID] = t.[lngJournalID] AND p.[dteJournalDate] = t.[dteJournalDate]), '')
                      ELSE ISNULL((SELECT TOP 1 p.[strSource] FROM [dbo].[tblVendPay] p WHERE p.[lngJourID] = t.[lngJournalID] AND p.[dteJournalDate] = t.[dteJournalDate]), '') END + ', ' + t.[strDocNumber]
            ELSE t.[strDocNumber] + ', ' + CASE WHEN je1.[strJEDocID] IS NOT NULL THEN CAST(je1.[intGLNumber] AS nvarchar(50)) + ', ' + ISNULL(je1.[strLineComment], '')
                                                WHEN je2.[strJEDocID] IS NOT NULL THEN CAST(je2.[intGLNumber] AS nvarchar(50)) + ', ' + ISNULL(je2.[strLineComment], '')
                                                ELSE CASE WHEN ISNULL(@SQDisplayNames, 0) = 1 THEN ISNULL(CASE t.[intModule] WHEN 1 THEN (SELECT TOP 1 NULLIF(v.[strVendDesc], '') FROM [dbo].[tblVendors] v WHERE v.[strVendName] = t.[strVendCustName]) ELSE (SELECT TOP 1 NULLIF(c.[strCustDesc], '') FROM [dbo].[tblCustomers] c WHERE c.[strCustName] = t.[strVendCustName]) END, t.[strVendCustName]) ELSE t.[strVendCustName] END END END, '') AS [Document],
        CAST(ISNULL(d.[decAmtSubTax], 0) AS decimal(19,4)) AS [decAmtSubTax], CAST(ISNULL(d.[decTaxAmt], 0) AS decimal(19,4)) AS [decTaxAmt], CAST(ISNULL(d.[decTotOthTax], 0) AS decimal(19,4)) AS [decTotOthTax],
        t.[lngTaxID], CAST(ISNULL(t.[intModule], 0) AS int) AS [intModule], t.[strDocNumber],
        ISNULL(CASE t.[intModule] WHEN 1 THEN (SELECT TOP 1 v.[strVAT] FROM [dbo].[tblVendors] v WHERE v.[strVendName] = t.[strVendCustName]) ELSE (SELECT TOP 1 c.[strVAT] FROM [dbo].[tblCustomers] c WHERE c.[strCustName] = t.[strVendCustName]) END, '') AS [strVendCustVatNo],
        CAST(ISNULL(CASE WHEN t.[strDocNumber] = 'Discount Adj' THEN CASE WHEN t.[intModule] = 5 THEN (SELECT TOP 1 p.[lngCustPayID] FROM [dbo].[tblCustPay] p WHERE p.[lngJourID] = t.[lngJournalID] AND p.[dteJournalDate] = t.[dteJournalDate])
                                ELSE (SELECT TOP 1 p.[lngVendPayID] FROM [dbo].[tblVendPay] p WHERE p.[lngJourID] = t.[lngJournalID] AND p.[dteJournalDate] = t.[dteJournalDate]) END END, 0) AS int) AS [lngPayID],
        ISNULL(d.[strTaxCode], '') AS [strTaxCode], ISNULL((SELECT TOP 1 c.[strDescription] FROM [dbo].[tblTaxCodes] c WHERE c.[strTaxCode] = d.[strTaxCode]), '') AS [strTaxCodeDesc]
    FROM [dbo].[tblTax] t
    INNER JOIN [dbo].[tblTaxDT] d ON d.[lngTaxID] = t.[lngTaxID]
    LEFT JOIN [dbo].[tblJournalEntryDocCBDT] je1 ON je1.[strJEDocID] = t.[strDocNumber] AND je1.[intLineNo] = d.[intLine] AND t.[intModule] = 5 AND t.[intType] = 1 AND je1.[intType] = 0 AND t.[strDocNumber] <> 'Discount Adj'
    LEFT JOIN [dbo].[tblJournalEntryDocCBDT] je2 ON je2.[strJEDocID] = t.[strDocNumber] AND je2.[intLineNo] = d.[intLine] AND t.[intModule] = 3 AND t.[intType] = 2 AND je2.[intType] = 1 AND t.[strDocNumber] <> 'Discount Adj'
    WHERE t.[dteJournalDate] BETWEEN @SQStart AND @SQFinish
      AND (ISNULL(@optAll_IsChecked, 1) = 1 OR d.[strTaxCode] IN (SELECT DISTINCT [Value] FROM [dbo].[fnSplitStringAsTable](@SQCriteria, ',')))
    ORDER BY d.[strTaxCode], d.[strTaxName], d.[intStatus], d.[bitRefundable], d.[intType], t.[dteJournalDate];
END
GO

-- Tax documents in the period with their totals (one row per allocation); only those with VAT
-- still unallocated when asked.
CREATE PROCEDURE [dbo].[SPRptTaxesLoadQuery_3]
    @chkShowUnallocOnly_IsChecked bit = 0,
    @SQStart datetime,
    @SQFinish datetime,
    @SQDisplayNames bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT CAST(ISNULL(t.[intType], 0) AS int) AS [intType], t.[dteJournalDate], t.[strDocNumber], CASE WHEN ISNULL(@SQDisplayNames, 0) = 1 THEN ISNULL(CASE t.[intModule] WHEN 1 THEN (SELECT TOP 1 NULLIF(v.[strVendDesc], '') FROM [dbo].[tblVendors] v WHERE v.[strVendName] = t.[strVendCustName]) ELSE (SELECT TOP 1 NULLIF(c.[strCustDesc], '') FROM [dbo].[tblCustomers] c WHERE c.[strCustName] = t.[strVendCustName]) END, t.[strVendCustName]) ELSE t.[strVendCustName] END AS [strVendCustName],
        CAST(ISNULL(t.[decAmount], 0) AS decimal(19,4)) AS [decAmount], CAST(ISNULL(t.[decVAT], 0) AS decimal(19,4)) AS [decVAT], CAST(ISNULL(t.[decTotal], 0) AS decimal(19,4)) AS [decTotal],
        CAST(ISNULL(t.[intModule], 0) AS int) AS [intModule],
        ISNULL(CASE t.[intModule] WHEN 1 THEN (SELECT TOP 1 v.[strVAT] FROM [dbo].[tblVendors] v WHERE v.[strVendName] = t.[strVendCustName]) ELSE (SELECT TOP 1 c.[strVAT] FROM [dbo].[tblCustomers] c WHERE c.[strCustName] = t.[strVendCustName]) END, '') AS [strVendCustVatNo]
    FROM [dbo].[tblTax] t
    LEFT JOIN [dbo].[tblTaxAllocations] a ON a.[lngTaxID] = t.[lngTaxID]
    WHERE t.[dteJournalDate] >= @SQStart AND t.[dteJournalDate] <= @SQFinish
      AND (ISNULL(t.[decAmount], 0) <> 0 OR ISNULL(t.[decTotal], 0) <> 0)
      AND (ISNULL(@chkShowUnallocOnly_IsChecked, 0) = 0 OR (ISNULL(t.[decVAT], 0) <> 0 AND ISNULL(a.[decUnAllocatedAmt], -1) <> 0))
    ORDER BY t.[intType], t.[dteJournalDate];
END
GO

-- Totals per tax name, status, refundable and type.
CREATE PROCEDURE [dbo].[SPRptTaxesLoadQuery_4]
    @optAll_IsChecked bit = 1,
    @SQCriteria nvarchar(max) = NULL,
    @SQStart datetime,
    @SQFinish datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[strTaxName], CAST(ISNULL(d.[intStatus], 0) AS int) AS [intStatus], CAST(ISNULL(d.[bitRefundable], 0) AS bit) AS [bitRefundable], CAST(ISNULL(d.[intType], 0) AS int) AS [intType],
        CAST(SUM(ISNULL(d.[decAmtSubTax], 0)) AS decimal(19,4)) AS [decAmtSubTax], CAST(SUM(ISNULL(d.[decTaxAmt], 0)) AS decimal(19,4)) AS [decTaxAmt], CAST(SUM(ISNULL(d.[decTotOthTax], 0)) AS decimal(19,4)) AS [decTotOthTax]
    FROM [dbo].[tblTax] t
    INNER JOIN [dbo].[tblTaxDT] d ON d.[lngTaxID] = t.[lngTaxID]
    WHERE t.[dteJournalDate] BETWEEN @SQStart AND @SQFinish
      AND (ISNULL(@optAll_IsChecked, 1) = 1 OR d.[strTaxCode] IN (SELECT DISTINCT [Value] FROM [dbo].[fnSplitStringAsTable](@SQCriteria, ',')))
    GROUP BY d.[strTaxName], d.[intStatus], d.[bitRefundable], d.[intType]
    ORDER BY d.[strTaxName], d.[intStatus], d.[bitRefundable], d.[intType];
END
GO

-- Totals per tax name and code (with the code's description).
CREATE PROCEDURE [dbo].[SPRptTaxesLoadQuery_5]
    @optAll_IsChecked bit = 1,
    @SQCriteria nvarchar(max) = NULL,
    @SQStart datetime,
    @SQFinish datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[strTaxName], ISNULL(d.[strTaxCode], '') AS [strTaxCode], CAST(ISNULL(d.[intStatus], 0) AS int) AS [intStatus], CAST(ISNULL(d.[bitRefundable], 0) AS bit) AS [bitRefundable], CAST(ISNULL(d.[intType], 0) AS int) AS [intType],
        CAST(SUM(ISNULL(d.[decAmtSubTax], 0)) AS decimal(19,4)) AS [decAmtSubTax], CAST(SUM(ISNULL(d.[decTaxAmt], 0)) AS decimal(19,4)) AS [decTaxAmt], CAST(SUM(ISNULL(d.[decTotOthTax], 0)) AS decimal(19,4)) AS [decTotOthTax],
        ISNULL((SELECT TOP 1 c.[strDescription] FROM [dbo].[tblTaxCodes] c WHERE c.[strTaxCode] = d.[strTaxCode]), '') AS [strTaxCodeDesc]
    FROM [dbo].[tblTax] t
    INNER JOIN [dbo].[tblTaxDT] d ON d.[lngTaxID] = t.[lngTaxID]
    WHERE t.[dteJournalDate] >= @SQStart AND t.[dteJournalDate] <= @SQFinish
      AND (ISNULL(@optAll_IsChecked, 1) = 1 OR d.[strTaxCode] IN (SELECT DISTINCT [Value] FROM [dbo].[fnSplitStringAsTable](@SQCriteria, ',')))
    GROUP BY d.[strTaxName], d.[strTaxCode], d.[intStatus], d.[bitRefundable], d.[intType]
    ORDER BY d.[strTaxName], d.[strTaxCode], d.[intStatus], d.[bitRefundable], d.[intType];
END
GO

-- Tax codes for the report's pick list, searched on code or description when asked.
CREATE PROCEDURE [dbo].[SPRptTaxesRefreshForm_1]
    @SQSearch nvarchar(255) = NULL,
    @optSearch_IsChecked bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strTaxCode], ISNULL([strDescription], '') AS [strDescription] FROM [dbo].[tblTaxCodes]
    WHERE ISNULL(@optSearch_IsChecked, 0) = 0 OR [strTaxCode] LIKE @SQSearch OR [strDescription] LIKE @SQSearch
    ORDER BY [strTaxCode];
END
GO

-- First and last date with tax.
CREATE PROCEDURE [dbo].[SPRptTaxes_Loaded]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT MIN([dteJournalDate]) AS [dteMin], MAX([dteJournalDate]) AS [dteMax] FROM [dbo].[tblTax];
END
GO

-- ===================== Income statement (010 DAL.23, 001 ucRptIncome / clFinancialReportPreview) =====================
-- The income statement accounts (types from @Revenue on) with their opening balance, class and
-- the group they print in: operating revenue 0, other income @intOINum (0 within gross
-- profit, else 2), cost of sales 1, expenses 3, interest 4, tax 5.
CREATE PROCEDURE [dbo].[SPRptIncomeLoadQuery_1_1]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @CostOfGoodsSold int,
    @InterestExpense int,
    @IncomeTaxExpense int,
    @Revenue int,
    @OperatingRevenue int,
    @intOINum int,
    @Expense int,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass],
            CASE WHEN [intAccClass] = @CostOfGoodsSold THEN 1 WHEN [intAccClass] = @InterestExpense THEN 4 WHEN [intAccClass] = @IncomeTaxExpense THEN 5
                 WHEN [intAccType] = @Revenue AND [intAccClass] = @OperatingRevenue THEN 0 WHEN [intAccType] = @Revenue THEN @intOINum
                 WHEN [intAccType] = @Expense THEN 3 ELSE NULL END AS [GroupSeq]
        FROM [dbo].[tblAccountsHist] WHERE [intAccType] >= @Revenue AND [uidYearID] = @SQuidYearID
        ORDER BY [GroupSeq], [intAccType], [intAccClass], [intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass],
            CASE WHEN [intAccClass] = @CostOfGoodsSold THEN 1 WHEN [intAccClass] = @InterestExpense THEN 4 WHEN [intAccClass] = @IncomeTaxExpense THEN 5
                 WHEN [intAccType] = @Revenue AND [intAccClass] = @OperatingRevenue THEN 0 WHEN [intAccType] = @Revenue THEN @intOINum
                 WHEN [intAccType] = @Expense THEN 3 ELSE NULL END AS [GroupSeq]
        FROM [dbo].[tblAccountsLY] WHERE [intAccType] >= @Revenue
        ORDER BY [GroupSeq], [intAccType], [intAccClass], [intGLNumber];
    ELSE
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass],
            CASE WHEN [intAccClass] = @CostOfGoodsSold THEN 1 WHEN [intAccClass] = @InterestExpense THEN 4 WHEN [intAccClass] = @IncomeTaxExpense THEN 5
                 WHEN [intAccType] = @Revenue AND [intAccClass] = @OperatingRevenue THEN 0 WHEN [intAccType] = @Revenue THEN @intOINum
                 WHEN [intAccType] = @Expense THEN 3 ELSE NULL END AS [GroupSeq]
        FROM [dbo].[tblAccounts] WHERE [intAccType] >= @Revenue
        ORDER BY [GroupSeq], [intAccType], [intAccClass], [intGLNumber];
END
GO

-- What was posted to each account between the two dates.
CREATE PROCEDURE [dbo].[SPRptIncomeLoadQuery_1_2]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQStart datetime,
    @SQFinish datetime,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT e.[intGLNumber], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [decAmount]
        FROM [dbo].[tblJournalEntHist] e INNER JOIN [dbo].[tblJournalHist] j ON j.[lngJourID] = e.[lngJourID] AND j.[uidYearID] = e.[uidYearID]
        WHERE j.[dteJournalDate] >= @SQStart AND j.[dteJournalDate] <= @SQFinish AND e.[uidYearID] = @SQuidYearID
        GROUP BY e.[intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT e.[intGLNumber], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [decAmount]
        FROM [dbo].[tblJournalEntLY] e INNER JOIN [dbo].[tblJournalLY] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] >= @SQStart AND j.[dteJournalDate] <= @SQFinish
        GROUP BY e.[intGLNumber];
    ELSE
        SELECT e.[intGLNumber], CAST(SUM(ISNULL(e.[decAmount], 0)) AS decimal(19,4)) AS [decAmount]
        FROM [dbo].[tblJournalEnt] e INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] >= @SQStart AND j.[dteJournalDate] <= @SQFinish
        GROUP BY e.[intGLNumber];
END
GO

-- ===================== Balance sheet (010 DAL.2x, 001 ucRptBalSheet) =====================
-- The balance sheet accounts (types below 4) with their opening balance and class.
CREATE PROCEDURE [dbo].[SPRptBalSheetLoadQuery_1_1]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass]
        FROM [dbo].[tblAccountsHist] WHERE [intAccType] < 4 AND [uidYearID] = @SQuidYearID ORDER BY [intAccType], [intAccClass], [intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass]
        FROM [dbo].[tblAccountsLY] WHERE [intAccType] < 4 ORDER BY [intAccType], [intAccClass], [intGLNumber];
    ELSE
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass]
        FROM [dbo].[tblAccounts] WHERE [intAccType] < 4 ORDER BY [intAccType], [intAccClass], [intGLNumber];
END
GO

-- The current earnings account and what goes into it as at the date: postings to the revenue
-- and expense ranges of the account legend (ProfitPlus / ProfitMinus) and their opening
-- balances (AccumPlus / AccumMinus). Ranges compare the first segment of the account number.
CREATE PROCEDURE [dbo].[SPRptBalSheetLoadQuery_1_2]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQAsAtDate datetime,
    @SQuidYearID uniqueidentifier = NULL,
    @SQintoAccountLegendRev_GLNumberFrom int,
    @SQintoAccountLegendRev_GLNumberTo int,
    @SQintoAccountLegendExp_GLNumberFrom int,
    @SQintoAccountLegendExp_GLNumberTo int
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @len int = ISNULL((SELECT TOP 1 [intSeg1Length] FROM [dbo].[tblGLSegmentFormatSetup]), 0);
    CREATE TABLE #a ([intGLNumber] nvarchar(50), [decOpenBalance] decimal(19,4), [bitLinkCEarnings] bit);
    CREATE TABLE #p ([intGLNumber] nvarchar(50), [decAmount] decimal(19,4));
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
    BEGIN
        INSERT INTO #a SELECT [intGLNumber], [decOpenBalance], [bitLinkCEarnings] FROM [dbo].[tblAccountsHist] WHERE [uidYearID] = @SQuidYearID;
        INSERT INTO #p SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEntHist] e INNER JOIN [dbo].[tblJournalHist] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] <= @SQAsAtDate AND j.[uidYearID] = @SQuidYearID AND e.[uidYearID] = @SQuidYearID;
    END
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
    BEGIN
        INSERT INTO #a SELECT [intGLNumber], [decOpenBalance], [bitLinkCEarnings] FROM [dbo].[tblAccountsLY];
        INSERT INTO #p SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEntLY] e INNER JOIN [dbo].[tblJournalLY] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] <= @SQAsAtDate;
    END
    ELSE
    BEGIN
        INSERT INTO #a SELECT [intGLNumber], [decOpenBalance], [bitLinkCEarnings] FROM [dbo].[tblAccounts];
        INSERT INTO #p SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEnt] e INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] <= @SQAsAtDate;
    END
    SELECT (SELECT TOP 1 [intGLNumber] FROM #a WHERE ISNULL([bitLinkCEarnings], 0) = 1) AS [intGLNumber],
        CAST(ISNULL((SELECT SUM([decAmount]) FROM #p WHERE CAST(CASE WHEN @len > 0 THEN LEFT([intGLNumber], @len) ELSE [intGLNumber] END AS int) BETWEEN @SQintoAccountLegendRev_GLNumberFrom AND @SQintoAccountLegendRev_GLNumberTo), 0) AS decimal(19,4)) AS [ProfitPlus],
        CAST(ISNULL((SELECT SUM([decAmount]) FROM #p WHERE CAST(CASE WHEN @len > 0 THEN LEFT([intGLNumber], @len) ELSE [intGLNumber] END AS int) BETWEEN @SQintoAccountLegendExp_GLNumberFrom AND @SQintoAccountLegendExp_GLNumberTo), 0) AS decimal(19,4)) AS [ProfitMinus],
        CAST(ISNULL((SELECT SUM([decOpenBalance]) FROM #a WHERE CAST(CASE WHEN @len > 0 THEN LEFT([intGLNumber], @len) ELSE [intGLNumber] END AS int) BETWEEN @SQintoAccountLegendRev_GLNumberFrom AND @SQintoAccountLegendRev_GLNumberTo), 0) AS decimal(19,4)) AS [AccumPlus],
        CAST(ISNULL((SELECT SUM([decOpenBalance]) FROM #a WHERE CAST(CASE WHEN @len > 0 THEN LEFT([intGLNumber], @len) ELSE [intGLNumber] END AS int) BETWEEN @SQintoAccountLegendExp_GLNumberFrom AND @SQintoAccountLegendExp_GLNumberTo), 0) AS decimal(19,4)) AS [AccumMinus];
END
GO

-- What was posted to each account up to the as-at date.
CREATE PROCEDURE [dbo].[SPRptBalSheetLoadQuery_1_3]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL,
    @SQAsAtDate datetime
AS
BEGIN
    SET NOCOUNT ON;
    CREATE TABLE #p ([intGLNumber] nvarchar(50), [decAmount] decimal(19,4));
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        INSERT INTO #p SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEntHist] e INNER JOIN [dbo].[tblJournalHist] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] <= @SQAsAtDate AND j.[uidYearID] = @SQuidYearID AND e.[uidYearID] = @SQuidYearID;
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        INSERT INTO #p SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEntLY] e INNER JOIN [dbo].[tblJournalLY] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] <= @SQAsAtDate;
    ELSE
        INSERT INTO #p SELECT e.[intGLNumber], e.[decAmount] FROM [dbo].[tblJournalEnt] e INNER JOIN [dbo].[tblJournal] j ON j.[lngJourID] = e.[lngJourID]
        WHERE j.[dteJournalDate] <= @SQAsAtDate;
    SELECT [intGLNumber], CAST(SUM(ISNULL([decAmount], 0)) AS decimal(19,4)) AS [decAmount] FROM #p GROUP BY [intGLNumber] ORDER BY [intGLNumber];
END
GO

-- ===================== Original documents (revisions kept in tblInvoiceDocREV/REVDT; 010 DAL.29, 001 frmRptOrigInv) =====================
-- @SQModules is the comma list of modules; revisions are matched to their lines by document and entry id.
-- Sales document revisions in the period (by document date or revision date).
CREATE PROCEDURE [dbo].[SP_RptOrigInv]
    @SQStart datetime,
    @SQEnd datetime,
    @SQModules nvarchar(max),
    @blnoptDocDate bit = 0,
    @blnBPToolsMode bit = 0,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT r.[lngEntID], r.[strInvDocID], r.[lngJourID], r.[dteSystemDate], r.[dteJournalDate], r.[strUserName], r.[strCustName], (SELECT TOP 1 c.[strCustDesc] FROM [dbo].[tblCustomers] c WHERE c.[strCustName] = r.[strCustName]) AS [strCustDesc],
        CAST(ISNULL(r.[decTotal], 0) AS decimal(19,4)) AS [decTotal], CAST(ISNULL(r.[intRevisionNumber], 0) AS int) AS [intRevisionNumber], CAST(ISNULL(r.[intModule], 0) AS int) AS [intModule], r.[dteRevisionDate]
    FROM [dbo].[tblInvoiceDocREV] r
    WHERE r.[intModule] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQModules, ',')) AND (CASE WHEN ISNULL(@blnoptDocDate, 0) = 1 THEN r.[dteJournalDate] ELSE r.[dteRevisionDate] END) BETWEEN @SQStart AND @SQEnd
    ORDER BY r.[strInvDocID], r.[intRevisionNumber];
END
GO

-- Their lines.
CREATE PROCEDURE [dbo].[SP_RptOrigInvDT]
    @SQStart datetime,
    @SQEnd datetime,
    @SQModules nvarchar(max),
    @blnoptDocDate bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngEntID], d.[strInvDocID], CAST(ISNULL(d.[intLineNo], 0) AS int) AS [intLineNo], d.[strPartNumber], d.[strPartDesc], d.[strLocation], CAST(ISNULL(d.[decQty], 0) AS decimal(19,4)) AS [decQty],
        d.[strUnit] AS [Unit], CAST(ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [Price], CAST(ISNULL(d.[decLineDiscAmt], 0) AS decimal(19,4)) AS [Discount], d.[strTaxCode] AS [TaxCode],
        CAST(ISNULL(d.[decLineTaxAmt], 0) AS decimal(19,4)) AS [TaxAmount], CAST(ISNULL(d.[decLineTotInc], 0) AS decimal(19,4)) AS [decLineTotInc], d.[uidTransactionFieldID] AS [uidTransactionID],
        r.[dteRevisionDate], CAST(ISNULL(r.[intRevisionNumber], 0) AS int) AS [intRevisionNumber]
    FROM [dbo].[tblInvoiceDocREVDT] d
    INNER JOIN [dbo].[tblInvoiceDocREV] r ON r.[strInvDocID] = d.[strInvDocID] AND r.[lngEntID] = d.[lngEntID]
    WHERE r.[intModule] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQModules, ',')) AND (CASE WHEN ISNULL(@blnoptDocDate, 0) = 1 THEN r.[dteJournalDate] ELSE r.[dteRevisionDate] END) BETWEEN @SQStart AND @SQEnd
    ORDER BY d.[strInvDocID], r.[intRevisionNumber], d.[intLineNo];
END
GO

-- Purchase document revisions in the period (the name is the vendor).
CREATE PROCEDURE [dbo].[SP_RptOrigInvSetP]
    @SQStart datetime,
    @SQEnd datetime,
    @SQModules nvarchar(max),
    @blnoptDocDate bit = 0,
    @blnBPToolsMode bit = 0,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT r.[lngEntID], r.[strInvDocID], r.[lngJourID], r.[dteSystemDate], r.[dteJournalDate], r.[strUserName], r.[strCustName], (SELECT TOP 1 v.[strVendDesc] FROM [dbo].[tblVendors] v WHERE v.[strVendName] = r.[strCustName]) AS [strCustDesc],
        CAST(ISNULL(r.[decTotal], 0) AS decimal(19,4)) AS [decTotal], CAST(ISNULL(r.[intRevisionNumber], 0) AS int) AS [intRevisionNumber], CAST(ISNULL(r.[intModule], 0) AS int) AS [intModule], r.[dteRevisionDate]
    FROM [dbo].[tblInvoiceDocREV] r
    WHERE r.[intModule] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQModules, ',')) AND (CASE WHEN ISNULL(@blnoptDocDate, 0) = 1 THEN r.[dteJournalDate] ELSE r.[dteRevisionDate] END) BETWEEN @SQStart AND @SQEnd
    ORDER BY r.[strInvDocID], r.[intRevisionNumber];
END
GO

-- Their lines.
CREATE PROCEDURE [dbo].[SP_RptOrigInvSetPDT]
    @SQStart datetime,
    @SQEnd datetime,
    @SQModules nvarchar(max),
    @blnoptDocDate bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngEntID], d.[strInvDocID], CAST(ISNULL(d.[intLineNo], 0) AS int) AS [intLineNo], d.[strPartNumber], d.[strPartDesc], d.[strLocation], CAST(ISNULL(d.[decQty], 0) AS decimal(19,4)) AS [decQty],
        d.[strUnit] AS [Unit], CAST(ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [Price], CAST(ISNULL(d.[decLineDiscAmt], 0) AS decimal(19,4)) AS [Discount], d.[strTaxCode] AS [TaxCode],
        CAST(ISNULL(d.[decLineTaxAmt], 0) AS decimal(19,4)) AS [TaxAmount], CAST(ISNULL(d.[decLineTotInc], 0) AS decimal(19,4)) AS [decLineTotInc], d.[uidTransactionFieldID] AS [uidTransactionID],
        r.[dteRevisionDate], CAST(ISNULL(r.[intRevisionNumber], 0) AS int) AS [intRevisionNumber]
    FROM [dbo].[tblInvoiceDocREVDT] d
    INNER JOIN [dbo].[tblInvoiceDocREV] r ON r.[strInvDocID] = d.[strInvDocID] AND r.[lngEntID] = d.[lngEntID]
    WHERE r.[intModule] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQModules, ',')) AND (CASE WHEN ISNULL(@blnoptDocDate, 0) = 1 THEN r.[dteJournalDate] ELSE r.[dteRevisionDate] END) BETWEEN @SQStart AND @SQEnd
    ORDER BY d.[strInvDocID], r.[intRevisionNumber], d.[intLineNo];
END
GO

-- One sales document's revisions.
CREATE PROCEDURE [dbo].[SP_RptOrigInvNew]
    @SQstrInvDocID nvarchar(100),
    @SQModules nvarchar(max),
    @blnBPToolsMode bit = 0,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT r.[lngEntID], r.[strInvDocID], r.[lngJourID], r.[dteSystemDate], r.[dteJournalDate], r.[strUserName], r.[strCustName], (SELECT TOP 1 c.[strCustDesc] FROM [dbo].[tblCustomers] c WHERE c.[strCustName] = r.[strCustName]) AS [strCustDesc],
        CAST(ISNULL(r.[decTotal], 0) AS decimal(19,4)) AS [decTotal], CAST(ISNULL(r.[intRevisionNumber], 0) AS int) AS [intRevisionNumber], CAST(ISNULL(r.[intModule], 0) AS int) AS [intModule], r.[dteRevisionDate]
    FROM [dbo].[tblInvoiceDocREV] r
    WHERE r.[strInvDocID] = @SQstrInvDocID AND r.[intModule] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQModules, ','))
    ORDER BY r.[intRevisionNumber];
END
GO

-- Their lines.
CREATE PROCEDURE [dbo].[SP_RptOrigInvNewDT]
    @SQModules nvarchar(max),
    @SQstrInvDocID nvarchar(100),
    @SQdocSubType nvarchar(50) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngEntID], d.[strInvDocID], CAST(ISNULL(d.[intLineNo], 0) AS int) AS [intLineNo], d.[strPartNumber], d.[strPartDesc], d.[strLocation], CAST(ISNULL(d.[decQty], 0) AS decimal(19,4)) AS [decQty],
        d.[strUnit] AS [Unit], CAST(ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [Price], CAST(ISNULL(d.[decLineDiscAmt], 0) AS decimal(19,4)) AS [Discount], d.[strTaxCode] AS [TaxCode],
        CAST(ISNULL(d.[decLineTaxAmt], 0) AS decimal(19,4)) AS [TaxAmount], CAST(ISNULL(d.[decLineTotInc], 0) AS decimal(19,4)) AS [decLineTotInc], d.[uidTransactionFieldID] AS [uidTransactionID],
        r.[dteRevisionDate], CAST(ISNULL(r.[intRevisionNumber], 0) AS int) AS [intRevisionNumber]
    FROM [dbo].[tblInvoiceDocREVDT] d
    INNER JOIN [dbo].[tblInvoiceDocREV] r ON r.[strInvDocID] = d.[strInvDocID] AND r.[lngEntID] = d.[lngEntID]
    WHERE d.[strInvDocID] = @SQstrInvDocID AND r.[intModule] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQModules, ','))
    ORDER BY r.[intRevisionNumber], d.[intLineNo];
END
GO

-- One purchase document's revisions.
CREATE PROCEDURE [dbo].[SP_RptOrigInvNewP]
    @SQstrInvDocID nvarchar(100),
    @SQModules nvarchar(max),
    @blnBPToolsMode bit = 0,
    @SQUserName nvarchar(255) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT r.[lngEntID], r.[strInvDocID], r.[lngJourID], r.[dteSystemDate], r.[dteJournalDate], r.[strUserName], r.[strCustName], (SELECT TOP 1 v.[strVendDesc] FROM [dbo].[tblVendors] v WHERE v.[strVendName] = r.[strCustName]) AS [strCustDesc],
        CAST(ISNULL(r.[decTotal], 0) AS decimal(19,4)) AS [decTotal], CAST(ISNULL(r.[intRevisionNumber], 0) AS int) AS [intRevisionNumber], CAST(ISNULL(r.[intModule], 0) AS int) AS [intModule], r.[dteRevisionDate]
    FROM [dbo].[tblInvoiceDocREV] r
    WHERE r.[strInvDocID] = @SQstrInvDocID AND r.[intModule] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQModules, ','))
    ORDER BY r.[intRevisionNumber];
END
GO

-- Their lines.
CREATE PROCEDURE [dbo].[SP_RptOrigInvNewPDT]
    @SQModules nvarchar(max),
    @SQstrInvDocID nvarchar(100)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.[lngEntID], d.[strInvDocID], CAST(ISNULL(d.[intLineNo], 0) AS int) AS [intLineNo], d.[strPartNumber], d.[strPartDesc], d.[strLocation], CAST(ISNULL(d.[decQty], 0) AS decimal(19,4)) AS [decQty],
        d.[strUnit] AS [Unit], CAST(ISNULL(d.[decPriceEaExc], 0) AS decimal(19,4)) AS [Price], CAST(ISNULL(d.[decLineDiscAmt], 0) AS decimal(19,4)) AS [Discount], d.[strTaxCode] AS [TaxCode],
        CAST(ISNULL(d.[decLineTaxAmt], 0) AS decimal(19,4)) AS [TaxAmount], CAST(ISNULL(d.[decLineTotInc], 0) AS decimal(19,4)) AS [decLineTotInc], d.[uidTransactionFieldID] AS [uidTransactionID],
        r.[dteRevisionDate], CAST(ISNULL(r.[intRevisionNumber], 0) AS int) AS [intRevisionNumber]
    FROM [dbo].[tblInvoiceDocREVDT] d
    INNER JOIN [dbo].[tblInvoiceDocREV] r ON r.[strInvDocID] = d.[strInvDocID] AND r.[lngEntID] = d.[lngEntID]
    WHERE d.[strInvDocID] = @SQstrInvDocID AND r.[intModule] IN (SELECT [Value] FROM [dbo].[fnSplitStringAsTable](@SQModules, ','))
    ORDER BY r.[intRevisionNumber], d.[intLineNo];
END
GO

-- ===================== Vendor reconciliation worksheet, item budgets, journals to reverse =====================
-- Per vendor: what is owed as at the reconciliation date, the statement balance and ledger
-- balance recorded for that date, and the difference between what is owed and the statement.
CREATE PROCEDURE [dbo].[prVendorReconWorksheet_SelectAll]
    @dteReconDate datetime,
    @bitIsActive bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT v.[strVendName], ISNULL(v.[strVendDesc], '') AS [strVendDesc], ISNULL(v.[strCurrency], '') AS [strCurrency],
        CAST(ISNULL(b.[decBalDue], 0) AS decimal(19,4)) AS [decBalDue], CAST(ISNULL(r.[decStatementBalance], 0) AS decimal(19,4)) AS [decStatementBal],
        CAST(ISNULL(r.[decLedgerBalance], 0) AS decimal(19,4)) AS [decReconcilied],
        CAST(ISNULL(b.[decBalDue], 0) - ISNULL(r.[decStatementBalance], 0) AS decimal(19,4)) AS [decVariance]
    FROM [dbo].[tblVendors] v
    LEFT JOIN (SELECT t.[strVendName], SUM(d.[decAmount]) AS [decBalDue]
               FROM [dbo].[tblVendTrans] t INNER JOIN [dbo].[tblVendTransDT] d ON d.[lngVendTrID] = t.[lngVendTrID] AND ISNULL(d.[bitReversed], 0) = 0
               WHERE d.[dteJournalDate] < DATEADD(day, 1, @dteReconDate)
               GROUP BY t.[strVendName]) b ON b.[strVendName] = v.[strVendName]
    LEFT JOIN [dbo].[tblVendorRecon] r ON r.[strVendorNo] = v.[strVendName] AND CAST(r.[dteReconDate] AS date) = CAST(@dteReconDate AS date)
    WHERE ISNULL(@bitIsActive, 0) = 0 OR ISNULL(v.[bitInactive], 0) = 0
    ORDER BY v.[strVendName];
END
GO

-- Items with budget quantities: a material issue profile's lines (@SQlngId), else the
-- employee's own budgets (@SQstrEmpNumber), else every active item with none.
CREATE PROCEDURE [dbo].[prGetInventoryItemsBudget]
    @SQIsEditMode bit = 0,
    @SQlngId bigint = 0,
    @SQstrEmpNumber nvarchar(50) = NULL,
    @SQbitManual bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@SQlngId, 0) <> 0
        SELECT d.[lngId], i.[strPartNumber], i.[strDesc], ISNULL(i.[strCategory], '') AS [strCategory], ISNULL(i.[strStockUnit], '') AS [strUnit],
            CAST(ISNULL(d.[intBudgetFrequency], 0) AS int) AS [intBudgetFrequency], CAST(ISNULL(d.[intBudgetFrequency], 0) AS nvarchar(10)) AS [strBudgetFrequency],
            CAST(ISNULL(d.[decBudgetQty], 0) AS decimal(19,4)) AS [decBudgetQty], CAST(1 AS bit) AS [bitSelected]
        FROM [dbo].[tblEmpMaterialIssueProfileDT] d INNER JOIN [dbo].[tblInv] i ON i.[strPartNumber] = d.[strPartNumber]
        WHERE d.[lngProfileId] = @SQlngId ORDER BY i.[strPartNumber];
    ELSE IF ISNULL(@SQstrEmpNumber, '') <> ''
        SELECT CAST(0 AS bigint) AS [lngId], i.[strPartNumber], i.[strDesc], ISNULL(i.[strCategory], '') AS [strCategory], ISNULL(i.[strStockUnit], '') AS [strUnit],
            CAST(ISNULL(b.[intBudgetFrequency], 0) AS int) AS [intBudgetFrequency], CAST(ISNULL(b.[intBudgetFrequency], 0) AS nvarchar(10)) AS [strBudgetFrequency],
            CAST(ISNULL(b.[decBudgetQty], 0) AS decimal(19,4)) AS [decBudgetQty], CAST(CASE WHEN b.[strPartNumber] IS NULL THEN 0 ELSE 1 END AS bit) AS [bitSelected]
        FROM [dbo].[tblInv] i LEFT JOIN [dbo].[tblEmpItemBudgetDT] b ON b.[strPartNumber] = i.[strPartNumber] AND b.[strEmpNumber] = @SQstrEmpNumber
        WHERE ISNULL(i.[bitInactive], 0) = 0 AND (ISNULL(@SQIsEditMode, 0) = 1 OR b.[strPartNumber] IS NOT NULL)
        ORDER BY i.[strPartNumber];
    ELSE
        SELECT CAST(0 AS bigint) AS [lngId], i.[strPartNumber], i.[strDesc], ISNULL(i.[strCategory], '') AS [strCategory], ISNULL(i.[strStockUnit], '') AS [strUnit],
            CAST(0 AS int) AS [intBudgetFrequency], '0' AS [strBudgetFrequency], CAST(0 AS decimal(19,4)) AS [decBudgetQty], CAST(0 AS bit) AS [bitSelected]
        FROM [dbo].[tblInv] i WHERE ISNULL(i.[bitInactive], 0) = 0 ORDER BY i.[strPartNumber];
END
GO

-- Journal entries in the period that can be reversed (not yet reversed first), searched on
-- document number, source or comment, in the order of the column OrderByField names.
CREATE PROCEDURE [dbo].[prGetGridJournals]
    @SearchText nvarchar(255) = NULL,
    @StartDate datetime,
    @EndDate datetime,
    @OrderByField nvarchar(100) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT j.[lngJourID] AS [lngJourId], d.[strJEDocID], j.[dteJournalDate], j.[strSource], ISNULL(d.[strComment], j.[strComment]) AS [strJournal],
        j.[strComment] AS [strCommentEnt], j.[dteReverseDate], d.[strCurrency], CAST(ISNULL(d.[decExchange], 1) AS decimal(19,4)) AS [decExchangeRate],
        CAST(CASE WHEN ISNULL(j.[bitIstobeReversed], 0) = 1 THEN 0 ELSE 1 END AS bit) AS [blnIsReversed]
    INTO #j
    FROM [dbo].[tblJournal] j
    INNER JOIN [dbo].[tblJournalEntryDoc] d ON d.[lngJourID] = j.[lngJourID]
    WHERE j.[dteJournalDate] >= @StartDate AND j.[dteJournalDate] <= @EndDate
      AND (@SearchText IS NULL OR @SearchText = '' OR d.[strJEDocID] LIKE '%' + @SearchText + '%' OR j.[strSource] LIKE '%' + @SearchText + '%' OR j.[strComment] LIKE '%' + @SearchText + '%');
    DECLARE @sql nvarchar(max) = N'SELECT * FROM #j ORDER BY [blnIsReversed], ' + QUOTENAME(ISNULL(NULLIF(@OrderByField, ''), 'dteJournalDate'));
    EXEC sp_executesql @sql;
END
GO

-- ===================== Journal entries report (010 DAL.25, 001 ucRptJournalEnt) =====================
-- The highest journal number of the current year, last year and the history years.
CREATE PROCEDURE [dbo].[SPRptBusinessLogicOnLoaded_1_1]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT ISNULL((SELECT MAX([lngJourID]) FROM [dbo].[tblJournal]), 0) AS [lngMaxJourID], ISNULL((SELECT MAX([lngJourID]) FROM [dbo].[tblJournalLY]), 0) AS [lngMaxJourIDLY],
        ISNULL((SELECT MAX([lngJourID]) FROM [dbo].[tblJournalHist]), 0) AS [lngMaxJourIDHist];
END
GO

-- Journal lines in the date range (or the journal number range), of every entry type or only
-- the type of the option chosen (@aecjet_* carry each option's entry type).
CREATE PROCEDURE [dbo].[SPRptJournalEntLoadQuery_1]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL,
    @SQStart datetime,
    @SQEnd datetime,
    @SQJourStart decimal(18,0) = 0,
    @SQJourEnd decimal(18,0) = 0,
    @optALL_IsChecked bit = 1,
    @optGeneral_IsChecked bit = 0,
    @optInventoryAdj_IsChecked bit = 0,
    @optPayments_IsChecked bit = 0,
    @optPurchases_IsChecked bit = 0,
    @optReceipts_IsChecked bit = 0,
    @optRecon_IsChecked bit = 0,
    @optSales_IsChecked bit = 0,
    @optRecPayJournal_IsChecked bit = 0,
    @aecjet_General int = NULL,
    @aecjet_InventoryAdjustments int = NULL,
    @aecjet_Payments int = NULL,
    @aecjet_PurchaseInvoices int = NULL,
    @aecjet_Receipts int = NULL,
    @aecjet_BankReconEntries int = NULL,
    @aecjet_SalesInvoices int = NULL,
    @aecjet_ReceiptPaymentJournal int = NULL,
    @optDateRange_IsChecked bit = 1
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @type int = CASE WHEN ISNULL(@optALL_IsChecked, 0) = 1 THEN NULL
        WHEN @optGeneral_IsChecked = 1 THEN @aecjet_General WHEN @optInventoryAdj_IsChecked = 1 THEN @aecjet_InventoryAdjustments
        WHEN @optPayments_IsChecked = 1 THEN @aecjet_Payments WHEN @optPurchases_IsChecked = 1 THEN @aecjet_PurchaseInvoices
        WHEN @optReceipts_IsChecked = 1 THEN @aecjet_Receipts WHEN @optRecon_IsChecked = 1 THEN @aecjet_BankReconEntries
        WHEN @optSales_IsChecked = 1 THEN @aecjet_SalesInvoices WHEN @optRecPayJournal_IsChecked = 1 THEN @aecjet_ReceiptPaymentJournal END;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT j.[dteJournalDate], j.[lngJourID], ISNULL(j.[strSource], '') AS [strSource], ISNULL(e.[strComment], '') AS [strComment], e.[intGLNumber], ISNULL(a.[strDesc], '') AS [strDesc],
            CAST(ISNULL(e.[decDebits], 0) AS decimal(19,4)) AS [decDebits], CAST(ISNULL(e.[decCredits], 0) AS decimal(19,4)) AS [decCredits], e.[strFormula]
        FROM [dbo].[tblJournalHist] j
        INNER JOIN [dbo].[tblJournalEntHist] e ON e.[lngJourID] = j.[lngJourID] AND e.[uidYearID] = j.[uidYearID]
        LEFT JOIN [dbo].[tblAccountsHist] a ON a.[intGLNumber] = e.[intGLNumber] AND a.[uidYearID] = j.[uidYearID]
        WHERE j.[uidYearID] = @SQuidYearID AND ((ISNULL(@optDateRange_IsChecked, 1) = 1 AND j.[dteJournalDate] BETWEEN @SQStart AND @SQEnd) OR (ISNULL(@optDateRange_IsChecked, 1) = 0 AND j.[lngJourID] BETWEEN @SQJourStart AND @SQJourEnd))
          AND (@type IS NULL OR j.[intEntryType] = @type)
        ORDER BY j.[lngJourID], e.[intLineNum];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT j.[dteJournalDate], j.[lngJourID], ISNULL(j.[strSource], '') AS [strSource], ISNULL(e.[strComment], '') AS [strComment], e.[intGLNumber], ISNULL(a.[strDesc], '') AS [strDesc],
            CAST(ISNULL(e.[decDebits], 0) AS decimal(19,4)) AS [decDebits], CAST(ISNULL(e.[decCredits], 0) AS decimal(19,4)) AS [decCredits], e.[strFormula]
        FROM [dbo].[tblJournalLY] j
        INNER JOIN [dbo].[tblJournalEntLY] e ON e.[lngJourID] = j.[lngJourID]
        LEFT JOIN [dbo].[tblAccountsLY] a ON a.[intGLNumber] = e.[intGLNumber]
        WHERE ((ISNULL(@optDateRange_IsChecked, 1) = 1 AND j.[dteJournalDate] BETWEEN @SQStart AND @SQEnd) OR (ISNULL(@optDateRange_IsChecked, 1) = 0 AND j.[lngJourID] BETWEEN @SQJourStart AND @SQJourEnd))
          AND (@type IS NULL OR j.[intEntryType] = @type)
        ORDER BY j.[lngJourID], e.[intLineNum];
    ELSE
        SELECT j.[dteJournalDate], j.[lngJourID], ISNULL(j.[strSource], '') AS [strSource], ISNULL(e.[strComment], '') AS [strComment], e.[intGLNumber], ISNULL(a.[strDesc], '') AS [strDesc],
            CAST(ISNULL(e.[decDebits], 0) AS decimal(19,4)) AS [decDebits], CAST(ISNULL(e.[decCredits], 0) AS decimal(19,4)) AS [decCredits], e.[strFormula]
        FROM [dbo].[tblJournal] j
        INNER JOIN [dbo].[tblJournalEnt] e ON e.[lngJourID] = j.[lngJourID]
        LEFT JOIN [dbo].[tblAccounts] a ON a.[intGLNumber] = e.[intGLNumber]
        WHERE ((ISNULL(@optDateRange_IsChecked, 1) = 1 AND j.[dteJournalDate] BETWEEN @SQStart AND @SQEnd) OR (ISNULL(@optDateRange_IsChecked, 1) = 0 AND j.[lngJourID] BETWEEN @SQJourStart AND @SQJourEnd))
          AND (@type IS NULL OR j.[intEntryType] = @type)
        ORDER BY j.[lngJourID], e.[intLineNum];
END
GO

-- ===================== Account pick lists of the ledger reports (010 DAL.25, 001 ucRptGeneral / ucRptCashBook) =====================
-- Number, description, how many users the account is restricted to (none counted when the user
-- may see every account) and the given user when listed; searched with a LIKE pattern on number or description.
-- All accounts of the year.
CREATE PROCEDURE [dbo].[SPRptGeneralRefreshForm_1]
    @oAcctSec_GLAccountAccess bit = 0,
    @chkInactive_IsChecked bit = 0,
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQstrUserName nvarchar(255) = NULL,
    @SQSearchBy nvarchar(255) = NULL,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT a.[intGLNumber], a.[strDesc],
            CAST(CASE WHEN ISNULL(@oAcctSec_GLAccountAccess, 0) = 1 THEN 0 ELSE (SELECT COUNT(*) FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber]) END AS int) AS [intSecCount],
            ISNULL((SELECT TOP 1 s.[strUserName] FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber] AND s.[strUserName] = @SQstrUserName), '') AS [strUserName]
        FROM [dbo].[tblAccountsHist] a
        WHERE (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL(a.[bitInactive], 0) = 0) AND a.[uidYearID] = @SQuidYearID
          AND (@SQSearchBy IS NULL OR a.[intGLNumber] LIKE @SQSearchBy OR a.[strDesc] LIKE @SQSearchBy)
        ORDER BY a.[intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT a.[intGLNumber], a.[strDesc],
            CAST(CASE WHEN ISNULL(@oAcctSec_GLAccountAccess, 0) = 1 THEN 0 ELSE (SELECT COUNT(*) FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber]) END AS int) AS [intSecCount],
            ISNULL((SELECT TOP 1 s.[strUserName] FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber] AND s.[strUserName] = @SQstrUserName), '') AS [strUserName]
        FROM [dbo].[tblAccountsLY] a
        WHERE (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL(a.[bitInactive], 0) = 0)
          AND (@SQSearchBy IS NULL OR a.[intGLNumber] LIKE @SQSearchBy OR a.[strDesc] LIKE @SQSearchBy)
        ORDER BY a.[intGLNumber];
    ELSE
        SELECT a.[intGLNumber], a.[strDesc],
            CAST(CASE WHEN ISNULL(@oAcctSec_GLAccountAccess, 0) = 1 THEN 0 ELSE (SELECT COUNT(*) FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber]) END AS int) AS [intSecCount],
            ISNULL((SELECT TOP 1 s.[strUserName] FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber] AND s.[strUserName] = @SQstrUserName), '') AS [strUserName]
        FROM [dbo].[tblAccounts] a
        WHERE (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL(a.[bitInactive], 0) = 0)
          AND (@SQSearchBy IS NULL OR a.[intGLNumber] LIKE @SQSearchBy OR a.[strDesc] LIKE @SQSearchBy)
        ORDER BY a.[intGLNumber];
END
GO

-- The bank accounts of the year (not current earnings, groups below 3).
CREATE PROCEDURE [dbo].[SPRptCashBookRefreshForm_1]
    @oAcctSec_GLAccountAccess bit = 0,
    @chkInactive_IsChecked bit = 0,
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQstrUserName nvarchar(255) = NULL,
    @SQSearchBy nvarchar(255) = NULL,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT a.[intGLNumber], a.[strDesc],
            CAST(CASE WHEN ISNULL(@oAcctSec_GLAccountAccess, 0) = 1 THEN 0 ELSE (SELECT COUNT(*) FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber]) END AS int) AS [intSecCount],
            ISNULL((SELECT TOP 1 s.[strUserName] FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber] AND s.[strUserName] = @SQstrUserName), '') AS [strUserName]
        FROM [dbo].[tblAccountsHist] a
        WHERE (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL(a.[bitInactive], 0) = 0) AND a.[uidYearID] = @SQuidYearID AND ISNULL(a.[bitBank], 0) = 1 AND ISNULL(a.[bitLinkCEarnings], 0) = 0 AND ISNULL(a.[intGroupCode], 0) < 3
          AND (@SQSearchBy IS NULL OR a.[intGLNumber] LIKE @SQSearchBy OR a.[strDesc] LIKE @SQSearchBy)
        ORDER BY a.[intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT a.[intGLNumber], a.[strDesc],
            CAST(CASE WHEN ISNULL(@oAcctSec_GLAccountAccess, 0) = 1 THEN 0 ELSE (SELECT COUNT(*) FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber]) END AS int) AS [intSecCount],
            ISNULL((SELECT TOP 1 s.[strUserName] FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber] AND s.[strUserName] = @SQstrUserName), '') AS [strUserName]
        FROM [dbo].[tblAccountsLY] a
        WHERE (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL(a.[bitInactive], 0) = 0) AND ISNULL(a.[bitBank], 0) = 1 AND ISNULL(a.[bitLinkCEarnings], 0) = 0 AND ISNULL(a.[intGroupCode], 0) < 3
          AND (@SQSearchBy IS NULL OR a.[intGLNumber] LIKE @SQSearchBy OR a.[strDesc] LIKE @SQSearchBy)
        ORDER BY a.[intGLNumber];
    ELSE
        SELECT a.[intGLNumber], a.[strDesc],
            CAST(CASE WHEN ISNULL(@oAcctSec_GLAccountAccess, 0) = 1 THEN 0 ELSE (SELECT COUNT(*) FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber]) END AS int) AS [intSecCount],
            ISNULL((SELECT TOP 1 s.[strUserName] FROM [dbo].[tblAccountsSec] s WHERE s.[intGLNumber] = a.[intGLNumber] AND s.[strUserName] = @SQstrUserName), '') AS [strUserName]
        FROM [dbo].[tblAccounts] a
        WHERE (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL(a.[bitInactive], 0) = 0) AND ISNULL(a.[bitBank], 0) = 1 AND ISNULL(a.[bitLinkCEarnings], 0) = 0 AND ISNULL(a.[intGroupCode], 0) < 3
          AND (@SQSearchBy IS NULL OR a.[intGLNumber] LIKE @SQSearchBy OR a.[strDesc] LIKE @SQSearchBy)
        ORDER BY a.[intGLNumber];
END
GO

-- ===================== Centers list (010 DAL, 001 ucRptListCenters) =====================
-- The centers of this year or last year: their five levels and whether revenue and expense
-- budgets are kept, and whether the center is inactive.
CREATE PROCEDURE [dbo].[SPRptListCentersLoadQuery_1]
    @SQCurrentYear_IsChecked bit = 1
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@SQCurrentYear_IsChecked, 1) = 1
        SELECT ISNULL([strLvl1], '') AS [strLvl1], ISNULL([strLvl2], '') AS [strLvl2], ISNULL([strLvl3], '') AS [strLvl3], ISNULL([strLvl4], '') AS [strLvl4], ISNULL([strLvl5], '') AS [strLvl5],
            CAST(ISNULL([bitBudgetR], 0) AS bit) AS [bitBudgetR], CAST(ISNULL([bitBudgetE], 0) AS bit) AS [bitBudgetE], CAST(ISNULL([bitInactive], 0) AS bit) AS [bitInactive]
        FROM [dbo].[tblCenters] ORDER BY [strLvl1], [strLvl2], [strLvl3], [strLvl4], [strLvl5];
    ELSE
        SELECT ISNULL([strLvl1], '') AS [strLvl1], ISNULL([strLvl2], '') AS [strLvl2], ISNULL([strLvl3], '') AS [strLvl3], ISNULL([strLvl4], '') AS [strLvl4], ISNULL([strLvl5], '') AS [strLvl5],
            CAST(ISNULL([bitBudgetR], 0) AS bit) AS [bitBudgetR], CAST(ISNULL([bitBudgetE], 0) AS bit) AS [bitBudgetE], CAST(ISNULL([bitInactive], 0) AS bit) AS [bitInactive]
        FROM [dbo].[tblCentersLY] ORDER BY [strLvl1], [strLvl2], [strLvl3], [strLvl4], [strLvl5];
END
GO

-- ===================== Company upgrade step (001 frmMain upgrade, 010 DAL) =====================
-- Upgrading a company widens the account-number columns of the tables that hold one to text;
-- in a database made by this script they are nvarchar(50) already, so nothing is left to change.
CREATE PROCEDURE [dbo].[prGLAccountNumberColumnRelatedTables_Update]
AS
BEGIN
    SET NOCOUNT ON;
END
GO

-- ===================== Short income statement (010 DAL, 001 ucRptIncomeMini) =====================
-- The income statement accounts (types 4 and up) with opening balance and class.
CREATE PROCEDURE [dbo].[SPRptIncomeMiniLoadQuery_1]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass]
        FROM [dbo].[tblAccountsHist] WHERE [intAccType] >= 4 AND [uidYearID] = @SQuidYearID ORDER BY [intAccType], [intAccClass], [intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass]
        FROM [dbo].[tblAccountsLY] WHERE [intAccType] >= 4 ORDER BY [intAccType], [intAccClass], [intGLNumber];
    ELSE
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass]
        FROM [dbo].[tblAccounts] WHERE [intAccType] >= 4 ORDER BY [intAccType], [intAccClass], [intGLNumber];
END
GO

-- What was posted to each account between the two dates.
CREATE PROCEDURE [dbo].[SPRptIncomeMiniLoadQuery_2]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL,
    @SQStart datetime,
    @SQFinish datetime
AS
BEGIN
    SET NOCOUNT ON;
    EXEC [dbo].[SPRptIncomeLoadQuery_1_2] @optCurrentYear_IsChecked, @optPreviousYear_IsChecked, @optHistoryYear_IsChecked, @SQStart, @SQFinish, @SQuidYearID;
END
GO

-- The revenue accounts (type 4) to pick from.
CREATE PROCEDURE [dbo].[SPRptIncomeMiniRefreshForm_1]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL,
    @chkInactive_IsChecked bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc] FROM [dbo].[tblAccountsHist]
        WHERE [intAccType] = 4 AND (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL([bitInactive], 0) = 0) AND [uidYearID] = @SQuidYearID ORDER BY [intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc] FROM [dbo].[tblAccountsLY]
        WHERE [intAccType] = 4 AND (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL([bitInactive], 0) = 0) ORDER BY [intGLNumber];
    ELSE
        SELECT [intGLNumber], [strDesc] FROM [dbo].[tblAccounts]
        WHERE [intAccType] = 4 AND (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL([bitInactive], 0) = 0) ORDER BY [intGLNumber];
END
GO

-- The expense accounts (type 5) to pick from.
CREATE PROCEDURE [dbo].[SPRptIncomeMiniRefreshForm_2]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL,
    @chkInactive_IsChecked bit = 0
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc] FROM [dbo].[tblAccountsHist]
        WHERE [intAccType] = 5 AND (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL([bitInactive], 0) = 0) AND [uidYearID] = @SQuidYearID ORDER BY [intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc] FROM [dbo].[tblAccountsLY]
        WHERE [intAccType] = 5 AND (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL([bitInactive], 0) = 0) ORDER BY [intGLNumber];
    ELSE
        SELECT [intGLNumber], [strDesc] FROM [dbo].[tblAccounts]
        WHERE [intAccType] = 5 AND (ISNULL(@chkInactive_IsChecked, 0) = 1 OR ISNULL([bitInactive], 0) = 0) ORDER BY [intGLNumber];
END
GO

-- ===================== Department trial balance start-up (010 DAL, 001 ucRptListTrialBalDept) =====================
-- The active currencies (code, name, whether it is the home currency) for the report's choice.
CREATE PROCEDURE [dbo].[SPRptBusinessLogicOnLoaded_3]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [strCurrency], ISNULL([strCurrName], [strCurrency]) AS [strCurrName], CAST(ISNULL([bitHome], 0) AS bit) AS [bitHome]
    FROM [dbo].[tblCurrency] WHERE ISNULL([bitInactive], 0) = 0 ORDER BY [strCurrency];
END
GO


-- ===================== AR enquiry age analysis (010 DAL GetAREnquiriesAgeAnalysis, 001 frmBrowserAR) =====================
-- The customer's transaction lines to age: lines of documents still open, and of documents
-- settled by a line on or after @SQIncludePaidIn, up to the current year end. Deposits
-- (@SQTransType) show their order number, journals their journal number, the rest the invoice.
CREATE PROCEDURE [dbo].[GetAREnquiriesAgeAnalysis]
    @SQCustName nvarchar(255),
    @SQTransType int,
    @SQYearEnds datetime,
    @SQIncludePaidIn datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT CASE WHEN T1.[intTransType] = @SQTransType THEN ISNULL(T1.[strOrdDocID], '')
                WHEN T1.[intTransType] = 0 THEN ISNULL(T1.[strJEDocID], '')
                ELSE ISNULL(T1.[strInvDocID], '') END AS [invoice],
           ISNULL(T1.[strInvDepNumber], '') AS [strInvDepNumber],
           ISNULL((SELECT TOP 1 D.[strSalesName] FROM [dbo].[tblInvoiceDoc] D WHERE D.[strInvDocID] = T1.[strInvDocID]), '') AS [strSalesName],
           (SELECT TOP 1 D.[intDept] FROM [dbo].[tblInvoiceDoc] D WHERE D.[strInvDocID] = T1.[strInvDocID]) AS [intDept],
           T2.[dteJournalDate] AS [DTTransDate], T1.[intTransType] AS [TransType], T2.[intTransType],
           ISNULL(T2.[decAmount], 0) AS [decAmount], ISNULL(T2.[decAmountF], 0) AS [decAmountF], ISNULL(T1.[dteDueDate], T1.[dteJournalDate]) AS [dteDueDate]
    FROM [dbo].[tblCustTrans] T1
    INNER JOIN [dbo].[tblCustTransDT] T2 ON T2.[lngCustTrID] = T1.[lngCustTrID]
    WHERE T1.[strCustName] = @SQCustName AND ISNULL(T2.[bitReversed], 0) = 0
      AND T1.[dteJournalDate] <= @SQYearEnds
      AND (ISNULL(T1.[bitSettled], 0) = 0
           OR EXISTS (SELECT 1 FROM [dbo].[tblCustTransDT] P WHERE P.[lngCustTrID] = T1.[lngCustTrID] AND ISNULL(P.[bitReversed], 0) = 0 AND P.[dteJournalDate] >= @SQIncludePaidIn))
    ORDER BY ISNULL(T1.[dteDueDate], T1.[dteJournalDate]), T2.[dteJournalDate];
END
GO

-- ===================== Gross profit income statement (010 DAL, 001 ucRptIncomeGP) =====================
-- The revenue and expense accounts (types 4 and 5) with their opening balance and class.
CREATE PROCEDURE [dbo].[SPRptIncomeGPLoadQuery_1]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF ISNULL(@optHistoryYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass]
        FROM [dbo].[tblAccountsHist] WHERE [intAccType] IN (4, 5) AND [uidYearID] = @SQuidYearID ORDER BY [intAccType], [intAccClass], [intGLNumber];
    ELSE IF ISNULL(@optPreviousYear_IsChecked, 0) = 1
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass]
        FROM [dbo].[tblAccountsLY] WHERE [intAccType] IN (4, 5) ORDER BY [intAccType], [intAccClass], [intGLNumber];
    ELSE
        SELECT [intGLNumber], [strDesc], CAST(ISNULL([intAccType], 0) AS int) AS [intAccType], CAST(ISNULL([intGroupCode], 0) AS int) AS [intGroupCode],
            CAST(ISNULL([decOpenBalance], 0) AS decimal(19,4)) AS [decOpenBalance], CAST(ISNULL([intAccClass], 0) AS int) AS [intAccClass]
        FROM [dbo].[tblAccounts] WHERE [intAccType] IN (4, 5) ORDER BY [intAccType], [intAccClass], [intGLNumber];
END
GO

-- What was posted to each account between the two dates.
CREATE PROCEDURE [dbo].[SPRptIncomeGPLoadQuery_2]
    @optCurrentYear_IsChecked bit = 1,
    @optPreviousYear_IsChecked bit = 0,
    @optHistoryYear_IsChecked bit = 0,
    @SQStart datetime,
    @SQFinish datetime,
    @SQuidYearID uniqueidentifier = NULL
AS
BEGIN
    SET NOCOUNT ON;
    EXEC [dbo].[SPRptIncomeLoadQuery_1_2] @optCurrentYear_IsChecked, @optPreviousYear_IsChecked, @optHistoryYear_IsChecked, @SQStart, @SQFinish, @SQuidYearID;
END
GO

-- ===================== Customer by document number (010 DAL CustomerFromDocumentNo_Search, 001 winDocumentNoWiseCustomerSearch) =====================
-- The customers whose invoices, orders or quotes have a number containing the text, one row per document.
CREATE PROCEDURE [dbo].[prCustomerFromDocumentNo_Search]
    @strDocNumber nvarchar(100)
AS
BEGIN
    SET NOCOUNT ON;
    SELECT C.[strCustName], D.[strDocumentNo], C.[strCustDesc], C.[strCity], C.[strPhone],
           C.[strField1], C.[strField2], C.[strField3], C.[strField4], C.[strField5], C.[strField6]
    FROM (SELECT [strCustName], [strInvDocID] AS [strDocumentNo] FROM [dbo].[tblInvoiceDoc] WHERE [strInvDocID] LIKE '%' + @strDocNumber + '%'
          UNION SELECT [strCustName], [strOrdDocID] FROM [dbo].[tblOrderDoc] WHERE [strOrdDocID] LIKE '%' + @strDocNumber + '%'
          UNION SELECT [strCustName], [strOrdDocID] FROM [dbo].[tblOrderDocQ] WHERE [strOrdDocID] LIKE '%' + @strDocNumber + '%') D
    INNER JOIN [dbo].[tblCustomers] C ON C.[strCustName] = D.[strCustName]
    ORDER BY D.[strDocumentNo];
END
GO

-- ===================== Document transactions (010 DAL ucRptDocTransLoadQuery_1, 001 ucRptDocTrans) =====================
-- Four result sets in the order the report reads them: invoices, receipts, purchases, payments,
-- each as source, document, entry date, document date, user, journal, customer / vendor, total;
-- between the dates by entry date when @optEntDate_IsChecked, else by document date.
CREATE PROCEDURE [dbo].[SPRptDocTransLoadQuery_1]
    @optEntDate_IsChecked bit = 0,
    @SQStart datetime,
    @SQEnd datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT 'Invoices', [strInvDocID], [dteSystemDate], [dteJournalDate], [strUserName], ISNULL([lngJourID], 0),
        [strCustName] + ' - ' + (SELECT [strCustDesc] FROM [dbo].[tblCustomers] WHERE [strCustName] = [tblInvoiceDoc].[strCustName]), [decTotal]
    FROM [dbo].[tblInvoiceDoc]
    WHERE [bitHistoryTrans] = 0 AND (CASE WHEN @optEntDate_IsChecked = 1 THEN [dteSystemDate] ELSE [dteJournalDate] END) BETWEEN @SQStart AND @SQEnd
    ORDER BY CASE WHEN @optEntDate_IsChecked = 1 THEN [dteSystemDate] ELSE [dteJournalDate] END;
    SELECT 'Receipts', [strSource], [dteSystemDate], [dteJournalDate], [strUserName], ISNULL([lngJourID], 0),
        [strCustName] + ' - ' + (SELECT [strCustDesc] FROM [dbo].[tblCustomers] WHERE [strCustName] = [tblCustPay].[strCustName]), [decAmount]
    FROM [dbo].[tblCustPay]
    WHERE [bitReversed] = 0 AND [bitReversal] = 0 AND (CASE WHEN @optEntDate_IsChecked = 1 THEN [dteSystemDate] ELSE [dteJournalDate] END) BETWEEN @SQStart AND @SQEnd
    ORDER BY CASE WHEN @optEntDate_IsChecked = 1 THEN [dteSystemDate] ELSE [dteJournalDate] END;
    SELECT 'Purchases', [strInvPDocID], [dteSystemDate], [dteJournalDate], [strUserName], ISNULL([lngJourID], 0),
        [strVendName] + ' - ' + (SELECT [strVendDesc] FROM [dbo].[tblVendors] WHERE [strVendName] = [tblInvoiceDocP].[strVendName]), [decTotal]
    FROM [dbo].[tblInvoiceDocP]
    WHERE [bitHistoryTrans] = 0 AND (CASE WHEN @optEntDate_IsChecked = 1 THEN [dteSystemDate] ELSE [dteJournalDate] END) BETWEEN @SQStart AND @SQEnd
    ORDER BY CASE WHEN @optEntDate_IsChecked = 1 THEN [dteSystemDate] ELSE [dteJournalDate] END;
    SELECT 'Payments', [strSource], [dteSystemDate], [dteJournalDate], [strUserName], ISNULL([lngJourID], 0),
        [strVendName] + ' - ' + (SELECT [strVendDesc] FROM [dbo].[tblVendors] WHERE [strVendName] = [tblVendPay].[strVendName]), [decAmount]
    FROM [dbo].[tblVendPay]
    WHERE [bitReversed] = 0 AND [bitReversal] = 0 AND (CASE WHEN @optEntDate_IsChecked = 1 THEN [dteSystemDate] ELSE [dteJournalDate] END) BETWEEN @SQStart AND @SQEnd
    ORDER BY CASE WHEN @optEntDate_IsChecked = 1 THEN [dteSystemDate] ELSE [dteJournalDate] END;
END
GO

-- ===================== Department reports start-up (010 DAL ucRptListDeptOnLoadedBusinessLogic_1, 001 ucRptListTrialBalDept / ucRptListIncomeDept / ucRptListBudgetIncomeDept) =====================
-- The departments (number, description) the reports can pick, inactive ones too for past figures.
CREATE PROCEDURE [dbo].[SPRptListDeptOnLoadedBusinessLogic_1]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT [intDept], ISNULL([strDesc], '') AS [strDesc] FROM [dbo].[tblDepartments] ORDER BY [intDept];
END
GO

-- ===================== Center reports: centers under a location (010 DAL ucRptCenterBusinessLogicOnLoaded_1, 001 ucRptCenterAllocSetup / ucRptCenterIncomeMultiSet) =====================
-- The names one level below @txtLoc_Text (the path split on "\" into @strSplit_0..3, @strSplit_Length
-- parts; an empty path is the top level), this or last year's centers. Without inactive ones a
-- top-level name shows while any of its rows is active, a lower one while none under the same
-- parent is inactive.
CREATE PROCEDURE [dbo].[SPRptCenterBusinessLogicOnLoaded_1]
    @optCurrentYear_IsChecked bit = 1,
    @chkInactive_IsChecked bit = 0,
    @strSplit_Length int = 0,
    @txtLoc_Text nvarchar(500) = '',
    @strSplit_0 nvarchar(100) = '',
    @strSplit_1 nvarchar(100) = '',
    @strSplit_2 nvarchar(100) = '',
    @strSplit_3 nvarchar(100) = ''
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @n int = CASE WHEN LEN(ISNULL(@txtLoc_Text, '')) = 0 THEN 0 ELSE @strSplit_Length END;
    SELECT C.[strLevel]
    FROM (SELECT CASE @n WHEN 0 THEN [strLvl1] WHEN 1 THEN [strLvl2] WHEN 2 THEN [strLvl3] WHEN 3 THEN [strLvl4] ELSE [strLvl5] END AS [strLevel],
                 CAST(ISNULL([bitInactive], 0) AS int) AS [intInactive], [strLvl1], [strLvl2], [strLvl3], [strLvl4]
          FROM [dbo].[tblCenters] WHERE ISNULL(@optCurrentYear_IsChecked, 0) = 1
          UNION ALL
          SELECT CASE @n WHEN 0 THEN [strLvl1] WHEN 1 THEN [strLvl2] WHEN 2 THEN [strLvl3] WHEN 3 THEN [strLvl4] ELSE [strLvl5] END,
                 CAST(ISNULL([bitInactive], 0) AS int), [strLvl1], [strLvl2], [strLvl3], [strLvl4]
          FROM [dbo].[tblCentersLY] WHERE ISNULL(@optCurrentYear_IsChecked, 0) = 0) C
    WHERE C.[strLevel] IS NOT NULL
      AND (@n < 1 OR C.[strLvl1] = @strSplit_0) AND (@n < 2 OR C.[strLvl2] = @strSplit_1)
      AND (@n < 3 OR C.[strLvl3] = @strSplit_2) AND (@n < 4 OR C.[strLvl4] = @strSplit_3)
    GROUP BY C.[strLevel]
    HAVING ISNULL(@chkInactive_IsChecked, 0) = 1 OR (@n = 0 AND MIN(C.[intInactive]) = 0) OR (@n > 0 AND MAX(C.[intInactive]) = 0)
    ORDER BY C.[strLevel];
END
GO

-- The same list of centers for the open requisitions report (010 DAL RptGetCenterLogicOnLoaded,
-- 001 frmRptInvOpenReqSetup), narrowed to names containing @strSearch when one is given.
CREATE PROCEDURE [dbo].[RptGetCenterLogicOnLoaded]
    @optCurrentYear_IsChecked bit = 1,
    @chkInactive_IsChecked bit = 0,
    @strSplit_Length int = 0,
    @txtLoc_Text nvarchar(500) = '',
    @strSplit_0 nvarchar(100) = '',
    @strSplit_1 nvarchar(100) = '',
    @strSplit_2 nvarchar(100) = '',
    @strSplit_3 nvarchar(100) = '',
    @strSearch nvarchar(100) = ''
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @n int = CASE WHEN LEN(ISNULL(@txtLoc_Text, '')) = 0 THEN 0 ELSE @strSplit_Length END;
    SELECT C.[strLevel]
    FROM (SELECT CASE @n WHEN 0 THEN [strLvl1] WHEN 1 THEN [strLvl2] WHEN 2 THEN [strLvl3] WHEN 3 THEN [strLvl4] ELSE [strLvl5] END AS [strLevel],
                 CAST(ISNULL([bitInactive], 0) AS int) AS [intInactive], [strLvl1], [strLvl2], [strLvl3], [strLvl4]
          FROM [dbo].[tblCenters] WHERE ISNULL(@optCurrentYear_IsChecked, 0) = 1
          UNION ALL
          SELECT CASE @n WHEN 0 THEN [strLvl1] WHEN 1 THEN [strLvl2] WHEN 2 THEN [strLvl3] WHEN 3 THEN [strLvl4] ELSE [strLvl5] END,
                 CAST(ISNULL([bitInactive], 0) AS int), [strLvl1], [strLvl2], [strLvl3], [strLvl4]
          FROM [dbo].[tblCentersLY] WHERE ISNULL(@optCurrentYear_IsChecked, 0) = 0) C
    WHERE C.[strLevel] IS NOT NULL
      AND (@n < 1 OR C.[strLvl1] = @strSplit_0) AND (@n < 2 OR C.[strLvl2] = @strSplit_1)
      AND (@n < 3 OR C.[strLvl3] = @strSplit_2) AND (@n < 4 OR C.[strLvl4] = @strSplit_3)
      AND (LEN(ISNULL(@strSearch, '')) = 0 OR C.[strLevel] LIKE '%' + @strSearch + '%')
    GROUP BY C.[strLevel]
    HAVING ISNULL(@chkInactive_IsChecked, 0) = 1 OR (@n = 0 AND MIN(C.[intInactive]) = 0) OR (@n > 0 AND MAX(C.[intInactive]) = 0)
    ORDER BY C.[strLevel];
END
GO
