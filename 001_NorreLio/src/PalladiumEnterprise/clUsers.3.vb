' Saves one new user as two rows and then adds that user to the in-memory collection. Inside a
' single transaction it inserts a tblUsers row, filling a long positional VALUES list with
' permission flags and defaults read from the cUser object, then a tblUsersDocs row linked to it
' by the same UserName. The transaction is committed only after both inserts succeed. Any failure
' rolls back and rethrows, and the connection is closed on either path. Only after the commit is
' the object marked as stored and appended to the collection's inner list, so the list never holds
' a user whose rows were rolled back.
Namespace NorreLio.PalladiumEnterprise
Partial Friend Class clUsers
    Inherits CollectionBase


#Region "   ** Writing code to database ***"

    'Purpose    :   Stores a new user setup created by the setup Admin
    'Accepts    :    NewUser - cUser object
    'Notes      :    Raises an error if something goes wrong      
    Friend Function Add(ByVal NewUser As cUser) As cUser

        ' tr stays Nothing until BeginTransaction succeeds. The Catch uses that to tell whether
        ' there is anything to roll back, for example when cn.Open fails.
        Dim tr As SqlClient.SqlTransaction = Nothing

        ' The Catch always rethrows, so the code after End Try runs only when both inserts were
        ' committed.
        Try

            ' The connection is opened only when it is not already open. The Finally below closes
            ' it regardless of who opened it.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Both commands are created with this transaction. SqlClient refuses to execute a
            ' command on a connection with a pending local transaction unless the command carries
            ' that transaction. Without it, the user row and the documents row could not be undone
            ' together.
            tr = cn.BeginTransaction

            ' The INSERT has no column list, so the VALUES entries fill tblUsers columns strictly
            ' by position. Every entry here must sit at the index of its column. Adding, removing
            ' or reordering a column in tblUsers makes this statement fail with a column count
            ' mismatch, or silently shifts values into the wrong columns, until this list is
            ' changed to match. NEWID(), GetDate() and the three literal 0 entries take up
            ' positions of their own; they are filled on the server and never come from NewUser.
            ' NEWID() yields a new uniqueidentifier for every row, and GetDate() uses the database
            ' server's clock rather than the client's. The leading spaces inside some entries are
            ' ignored by SQL.
            Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblUsers VALUES " &
                                                "(" &
                                                "@SQstrUserName," &
                                                "@SQstrName," &
                                                "@SQstrCellNumber," &
                                                "@SQstrEmail," &
                                                "@SQstrPassword," &
                                                "@SQblnIsAdmin," &
                                                "@SQblnIsLockedOut," &
                                                "@SQblnMustChange," &
                                                "@SQblnCompany," &
                                                "@SQblnCoFileHandle," &
                                                "@SQblnGL," &
                                                "@SQblnPayables," &
                                                "@SQblnPayPayments," &
                                                "@SQblnReceivables," &
                                                "@SQblnRecReceipts," &
                                                "@SQblnInventory," &
                                                "@SQblnInvAdjust," &
                                                "@SQblnInvCount," &
                                                "@SQblnSMS," &
                                                "@SQblnBusMgr," &
                                                "@SQblnPOS," &
                                                "@SQblnProjects," &
                                                "@SQdteLastLogin," &
                                                "@SQblnCashBook," &
                                                "@SQblnReminders," &
                                                "@SQblnMarketing," &
                                                "@SQblnCollection," &
                                                "@SQblnPOSCash," &
                                                "@SQblnCoAdmin," &
                                                "@SQblnMainSum," &
                                                "@SQblnAcctSets," &
                                                "@SQblnJournal," &
                                                "@SQblnBankTrans," &
                                                "@SQblnBankRecon," &
                                                "@SQblnAPPurch," &
                                                "@SQblnAPTax," &
                                                "@SQblnARCredit," &
                                                "@SQblnARSales," &
                                                "@SQblnARBatch," &
                                                "@SQblnInvPricelists," &
                                                "@SQblnInvLoc," &
                                                "@SQblnInvCats," &
                                                "@SQblnInvAssbly," &
                                                "@SQblnInvTrans," &
                                                "@SQblnSMSCredits," &
                                                "@SQblnPOSDrop," &
                                                "@SQblnBulkSMS," &
                                                "@SQblnGLExpense," &
                                                "@SQblnDeposits," &
                                                "@SQblnInvPDT," &
                                                "@SQblnARPersons," &
                                                "@SQAPBatch," &
                                                "@SQblnAPBrowser," &
                                                "@SQblnARBrowser," &
                                                "@SQblnTemplates," &
                                                "@SQblnAREmail," &
                                                "@SQblnWHRec," &
                                                "@SQblnWHPick," &
                                                "@SQblnWHBatch," &
                                                "NEWID()," &
                                                "@SQblnFiles," &
                                                "@SQstrLocName," &
                                                "@SQblnCycle," &
                                                "@SQblnInterest," &
                                                "@SQblnAPOrders," &
                                                "@SQblnAPReq," &
                                                "@SQblnAROrders," &
                                                "@SQblnARQuotes," &
                                                "@SQblnARQuSys," &
                                                "@SQblnWHStPick," &
                                                "@SQblnInvBrowser," &
                                                "@SQblnWHShp," &
                                                "@SQblnWHPrPack," &
                                                "@SQblnWHCont," &
                                                "@SQblnWHMani," &
                                                "@SQblnWHShBrow," &
                                                "@SQJobCost," &
                                                "@SQGLDept," &
                                                "@SQblnSubLedger," &
                                                "@SQblnCLetters," &
                                                "@SQblnTop20," &
                                                "@SQblnTransTab," &
                                                "@SQblnRecPayJournal," &
                                                "@SQblnARCats," &
                                                "@SQblnInvDiscMatrix," &
                                                "@SQblnARBlockDesc," &
                                                "@SQblnARBlockUnit," &
                                                "@SQblnARBlockDiscount," &
                                                "@SQblnAPBlockDesc," &
                                                "@SQblnAPBlockUnit," &
                                                "@SQblnAPBlockDiscount," &
                                                "@SQblnWHDelDriver," &
                                                "@SQblnWHDelVehicle," &
                                                "@SQblnWHDelRoute," &
                                                "@SQblnARCreditRequests," &
                                                "@SQblnBITab," &
                                                "@SQblnBICubeAdd," &
                                                "@SQblnBICubeEdit," &
                                                "@SQblnBICubeDelete," &
                                                " @SQblnBIViewAdd," &
                                                "@SQblnBIViewEdit," &
                                                "@SQblnBIViewDelete," &
                                                "@SQblnARSendPricelists," &
                                                "@SQblnInvNumConv," &
                                                "@SQblnInvSerialTypes," &
                                                "@SQblnAPCats," &
                                                "@SQblnARPrintPreview," &
                                                "@SQblnARCNChangesAllowed," &
                                                "@SQblnARPriceChangeAllowed," &
                                                "@SQblnAPDNChangesAllowed," &
                                                "@SQblnARInvoiceAdjAllowed," &
                                                "@SQblnARAllowCreditNotesAndRequestItems," &
                                                "@SQblnAPPaymentApprovals," &
                                                "@SQblnInvForecasting," &
                                                "@SQblnInvBarcode," &
                                                "@SQblnInvItemCostUpdater," &
                                                "@SQblnInvItemRenaming," &
                                                "@SQblnAPECOMSettings," &
                                                "@SQblnAPShowStatsOnDocs," &
                                                "@SQblnARShowStatsOnDocs," &
                                                "@SQblnGLOpenItemAlloc," &
                                                "@SQblnGLLR," &
                                                "@SQblnGLLRFin," &
                                                "@SQblnGLLRFinBalSheetStd," &
                                                "@SQblnGLLRFinBalSheetComp," &
                                                "@SQblnGLLRFinIncomeStd," &
                                                "@SQblnGLLRFinIncomeComp," &
                                                "@SQblnGLLRFinIncomeMulti," &
                                                "@SQblnGLLRFinIncomeGP," &
                                                "@SQblnGLLRFinIncomeMini," &
                                                "@SQblnGLLRFinTrialBal," &
                                                "@SQblnGLLRFinPerMovement," &
                                                "@SQblnGLLRFinMultiCompany," &
                                                "@SQblnGLLRTran," &
                                                "@SQblnGLLRTranLedger," &
                                                "@SQblnGLLRTranEntryType," &
                                                "@SQblnGLLRTranTax," &
                                                "@SQblnGLLRTranDocTran," &
                                                "@SQblnGLLRBudgets," &
                                                "@SQblnGLLRBudgetsAmounts," &
                                                "@SQblnGLLRBudgetsCompIncome," &
                                                "@SQblnGLLRBudgetsCompIncomeF," &
                                                "@SQblnGLLRBudgetsCompBalSheet," &
                                                "@SQblnGLLRDept," &
                                                "@SQblnGLLRDeptBalSheetStd," &
                                                "@SQblnGLLRDeptIncomeStd," &
                                                "@SQblnGLLRDeptIncomeComp," &
                                                "@SQblnGLLRDeptTrialBal," &
                                                "@SQblnGLLRDeptLedger," &
                                                "@SQblnGLLRDeptBudgetAmounts," &
                                                "@SQblnGLLRDeptCompIncome," &
                                                "@SQblnGLLRLists," &
                                                "@SQblnGLLRListsAccounts," &
                                                "@SQblnGLLRListsAccountSets," &
                                                "@SQblnGLLRListsJournalCodes," &
                                                "@SQblnGLCR," &
                                                "@SQblnGLCRFin," &
                                                "@SQblnGLCRFinIncome," &
                                                "@SQblnGLCRFinIncomeMulti," &
                                                "@SQblnGLCRTran," &
                                                "@SQblnGLCRTranAlloc," &
                                                "@SQblnGLCRTranAllocMissing," &
                                                "@SQblnGLCRBudget," &
                                                "@SQblnGLCRBudgetCompBudget," &
                                                "@SQblnGLCRLists," &
                                                "@SQblnGLCRListsProfitCenters," &
                                                "@SQblnAPPR," &
                                                "@SQblnAPPRFin," &
                                                "@SQblnAPPRFinVendorAged," &
                                                "@SQblnAPPRTran," &
                                                "@SQblnAPPRTranVendorPurchases," &
                                                "@SQblnAPPRTranPendingPurchaseOrders," &
                                                "@SQblnAPPRTranPendingPurchaseReq," &
                                                "@SQblnAPPRTranVendorTran," &
                                                "@SQblnAPPRLists," &
                                                "@SQblnAPPRListsVendors," &
                                                "@SQblnAPPRListsContacts," &
                                                "@SQblnARRR," &
                                                "@SQblnARRRFin," &
                                                "@SQblnARRRFinCustAged," &
                                                "@SQblnARRRFinCallSheet," &
                                                "@SQblnARRRFinCustStatements," &
                                                "@SQblnARRRFinSalesStatements," &
                                                "@SQblnARRRFinInvoiceGP," &
                                                "@SQblnARRRFinCustProfiability," &
                                                "@SQblnARRRFinCustSalesTargets," &
                                                "@SQblnARRRFinCustSalesTrends," &
                                                "@SQblnARRRFinSPPerf," &
                                                "@SQblnARRRFinSPTargets," &
                                                "@SQblnARRRTran," &
                                                "@SQblnARRRTranCustSales," &
                                                "@SQblnARRRTranSPSales," &
                                                "@SQblnARRRTranSPMissing," &
                                                "@SQblnARRRTranInvoiceDocs," &
                                                "@SQblnARRRTranCashUp," &
                                                "@SQblnARRRTranPendingSalesOrders," &
                                                "@SQblnARRRTranClosedSalesOrders," &
                                                 "@SQblnARRRTranCredits," &
                                                "@SQblnARRRTranCustTran," &
                                                "@SQblnARRRTranOpenQuotes," &
                                                "@SQblnARRRLists," &
                                                "@SQblnARRRListsPricelist," &
                                                "@SQblnARRRListsCustomers," &
                                                "@SQblnARRRListsSalesPersons," &
                                                "@SQblnARRRListsContactsList," &
                                                "@SQblnIR," &
                                                "@SQblnIRFin," &
                                                "@SQblnIRFinInvAged," &
                                                "@SQblnIRFinInvValuation," &
                                                "@SQblnIRFinLocSum," &
                                                "@SQblnIRFinInvLoc," &
                                                "@SQblnIRFinQuantity," &
                                                "@SQblnIRFinQuantityLoc," &
                                                "@SQblnIRFinInvSalesTargets," &
                                                "@SQblnIRTran," &
                                                "@SQblnIRTranInvSales," &
                                                "@SQblnIRTranInvTran," &
                                                "@SQblnIRTranInvLedger," &
                                                "@SQblnIRTranInvLedgerLoc," &
                                                "@SQblnIRTranNegInvCorrections," &
                                                "@SQblnIRTranPricelistChangeLog," &
                                                "@SQblnIRTranSegInvMovement," &
                                                "@SQblnIRTranSegInvSales," &
                                                "@SQblnIRTranSerializedItemTracking," &
                                                "@SQblnIRLists," &
                                                "@SQblnIRListsPricing," &
                                                "@SQblnIRListsInventory," &
                                                "@SQblnIRListsStockCountSheets," &
                                                "@SQblnIRListsAdjustments," &
                                                "@SQblnWR," &
                                                "@SQblnWROrders," &
                                                "@SQblnWROrdersPendingPurchaseOrders," &
                                                "@SQblnWROrdersPendingSalesOrders," &
                                                "@SQblnPOSR," &
                                                "@SQblnPOSRFin," &
                                                "@SQblnPOSRFinDrawerClosing," &
                                                "@SQblnPOSRFinCashierVariance," &
                                                "@SQblnPOSRLists," &
                                                "@SQblnPOSRListsCashDrawers," &
                                                "@SQblnBR," &
                                                "@SQblnBRProj," &
                                                "@SQblnBRProjTender," &
                                                "@SQblnBRProjAlloc," &
                                                "@SQblnBRProjMissingAllow," &
                                                "@SQblnBRProjSalesMatrix," &
                                                "@SQblnBRProjPurchMatrix," &
                                                "@SQblnBRProjCombinedMatrix," &
                                                "@SQblnBRProjActvsBudget," &
                                                "@SQblnBRAdmin," &
                                                "@SQblnBRAdminHistory," &
                                                "@SQblnSMSRLog," &
                                                "@SQblnGLJournalReports," &
                                                "@SQblnGLTransactionReports," &
                                                "@SQblnAPPaymentsReports," &
                                                "@SQblnAPTransactionsReports," &
                                                "@SQblnARReceiptsReports," &
                                                "@SQblnARTransactionsReports," &
                                                "@SQblnISalesReports," &
                                                "@SQblnITransactionsReports," &
                                                "@SQblnSMSR," &
                                                "@SQblnFHQCanApprove," &
                                                "@SQblnFHQCreatePurchaseOrder," &
                                                "@SQblnARViewMarginPercentage," &
                                                "@SQblnAPPendingPayApprovals," &
                                                "@SQblnGLLRTranCashBook," &
                                                "@SQblnAPPRTranVendAccrual," &
                                                "@SQblnIRListsItemWhereUsed," &
                                                "@SQblnIRTranBillOfMaterials," &
                                                "@SQblnAPBulkRFQ," &
                                                "@SQblnInvProdSchedule," &
                                                "@SQblnIRListsProductionSchedule," &
                                                "@SQblnAPPRTranBulkRFQ," &
                                                "@SQblnRecReceiptsReversal," &
                                                "@SQblnARRRTranSalesSummary," &
                                                "@SQblnDashMain," &
                                                "@SQblnDashAR," &
                                                "@SQblnARChangeCustOnSO," &
                                                "@SQblnARChangeCustOnSQ," &
                                                "@SQblnAPOrdersRemove," &
                                                "@SQblnAPReqRemove," &
                                                "@SQblnAROrdersRemove," &
                                                "@SQblnARQuotesRemove," &
                                                "@SQblnARCreditRequestsRemove," &
                                                "@SQblnAPBlockTax," &
                                                "@SQblnARBlockTax," &
                                                "@SQblnAPBulkRFQRemove," &
                                                "@SQblnARQuSysRemove," &
                                                "@SQblnWHStPickRemove," &
                                                "@SQblnWHRecRemove," &
                                                "@SQblnWHShpRemove," &
                                                "@SQblnWHContRemove," &
                                                "@SQblnARMatrixType," &
                                                "@SQblnARMatrixTypeEdit," &
                                                "@SQblnARMatrixTypeRemove," &
                                                "@SQblnIRTranInvEfficiency," &
                                                "@SQblnInvLotNumExpiryDates," &
                                                "@SQblnARRRTranMatrixTypeChangeLog," &
                                                "@SQblnInvBulkLabelPrinting," &
                                                "@SQbitInvVoucher," &
                                                "@SQblnInvShowItemCost," &
                                                "@SQbitInvWebstoreSync," &
                                                "@SQstrSalesName," &
                                                "@SQintARDept," &
                                                "@SQintAPDept," &
                                                "@SQbitARVoucerReprint," &
                                                "@SQblnARChangeDocInfo," &
                                                "@SQblnAPChangeDocInfo," &
                                                "@SQblnFADepreciateAsset," &
                                                "@SQblnFAAssets," &
                                                "@SQblnFAAssetTypes," &
                                                "@SQblnFADepreciationMethods," &
                                                "@SQblnFACostTypes," &
                                                "@SQblnFADisposalMethods," &
                                                "@SQblnFAR," &
                                                "@SQblnFARSummary," &
                                                "@SQblnFARAssetListing," &
                                                "@SQblnFARDisposals," &
                                                "@SQblnFARDepreciationListing," &
                                                "@SQblnFARAssetPurchases," &
                                                "@SQblnFARAssetEfficiency," &
                                                "@SQblnInvDimensions," &
                                                "@SQblnInvValueBasedPrice," &
                                                "@SQblnInvValueBasedPriceEdit," &
                                                "@SQblnInvValueBasedPriceRemove," &
                                                "@SQblnFARTran," &
                                                "@SQblnFARLists," &
                                                "@SQblnARSOAdjAllowed," &
                                                "@SQblnARSQAdjAllowed," &
                                                "@SQblnARFHQAdjAllowed," &
                                                "@SQblnARCNAdjAllowed," &
                                                "@SQblnARCRAdjAllowed," &
                                                "@SQblnARCreditNotes," &
                                                "@SQblnARChangeDept," &
                                                "@SQblnAPInvoiceAdjAllowed," &
                                                "@SQblnAPPOAdjAllowed," &
                                                "@SQblnAPPRAdjAllowed," &
                                                "@SQblnARChangeCenter," &
                                                "@SQbitPOSEnableEditDiscount," &
                                                "@SQblnPOSOrders," &
                                                "@SQblnPOSQuotes," &
                                                "@SQblnPOSConvertOrders," &
                                                "@SQblnPOSConvertQuotes," &
                                                "@SQblnPOSAuthPayByAccount," &
                                                "@SQblnPOSAuthoriseRefunds," &
                                                "@SQblnARCreditBlockSI," &
                                                "@SQblnARCreditBlockSO," &
                                                "@SQblnARDeliveryAdvice," &
                                                "@SQblnARDeliveryAdviceRemove," &
                                                "@SQblnInvCanChangeSellingPrice," &
                                                "@SQblnARSalesPersonChangeApproval," &
                                                "@SQblnIRFinInvCostAnalysis," &
                                                "@SQblnMFWorkOrders," &
                                                "@SQblnMFJobs," &
                                                "@SQblnMFJobAdjustApproval," &
                                                "@SQblnMFProductionSchedule," &
                                                "@SQblnMFPostWIP," &
                                                "@SQblnMFBillOfMaterial," &
                                                "@SQblnMFBOMAdjustApproval," &
                                                "@SQblnMFWorkCentres," &
                                                "@SQblnMFLabour," &
                                                "@SQblnMFMachinery," &
                                                "@SQblnMFTransferJobs," &
                                                "@SQblnMFR," &
                                                "@SQblnMFRTran," &
                                                "@SQblnMFRWorkInProgress," &
                                                "@SQblnMFRProdVariance," &
                                                "@SQblnMFRManVariance," &
                                                "@SQblnMFRLists," &
                                                "@SQblnMFRBillOfMaterial," &
                                                "@SQblnMFRResource," &
                                                "@SQblnMFRItemWhereUsed," &
                                                "@SQblnMFRSerialLotOutOfSeq," &
                                                "@SQblnMFRMRP," &
                                                "@SQblnInvWorkOrder," &
                                                "@SQblnInvIntReq," &
                                                "@SQblnInvIssReq," &
                                                "@SQblnARRRTranCustAccrual," &
                                                "@SQblnARRRFinOrderStatement," &
                                                "@SQblnIRListsInvIntReq," &
                                                "@SQblnMFCloseJobs," &
                                                "@SQblnFAAssetsDisposal," &
                                                "@SQblnFAAssetsLocations," &
                                                "@SQblnFARAssetRegister," &
                                                "@SQblnDashAP," &
                                                "@SQblnDashInventory," &
                                                "@SQblnDashWarehouse," &
                                                "@SQblnPOApprovalsSetup," &
                                                "@SQblnApprovePurchaseOrders," &
                                                "@SQblnMFRWCTransfer," &
                                                "@SQblnInvCatMarginApproval," &
                                                "@SQblnMobSa," &
                                                "@SQblnMobSaOrdProcess," &
                                                "@SQblnMobSaGeoTrack," &
                                                "@SQblnMobPhDash," &
                                                "@SQblnMobPhDashBankBal," &
                                                "@SQblnMobPhDashSalesItemComp," &
                                                "@SQblnMobPhDashSalesCustCat," &
                                                "@SQblnMobPhDashOutCustCat," &
                                                "@SQblnMobPhDashCustVendBal," &
                                                "@SQblnMobPhDashInvQty," &
                                                "@SQblnMobPhDashSalesPerf," &
                                                "@SQblnMobPhPOApproval," &
                                                "@SQblnMobPhDashTimesheet," &
                                                "@SQblnBRProjClaimStmnt," &
                                                "@SQblnARRRTranCancelSalesDocs," &
                                                "@SQblnAREditDeliveryMethod," &
                                                "@SQblnInvIsRepackaging," &
                                                "@SQblnIRRepackaging," &
                                                "@SQblnInvContractBilling," &
                                                "@SQblnInvContractBillingType," &
                                                "@SQblnInvProcessContractBilling," &
                                                "@SQblnARRRecurringInvoice," &
                                                "@SQblnARRContractExpiry," &
                                                "@SQblnARRContractReconciliation," &
                                                "@SQblnAPReOrders," &
                                                "@SQblnARShipmentsAuditTrail," &
                                                "@SQblnWHDelMethod," &
                                                "@SQblnDashBusiness," &
                                                "@SQblnIRTranLotNumMovement," &
                                                "@SQblnBankManager," &
                                                "@SQblnAPPRTranInvoiceDocs," &
                                                "@SQblnMFRJobStatus," &
                                                "@SQblnARSalesOrderEDI," &
                                                "@SQblnInvWorkCentres," &
                                                "@SQAPGRVAdjustmentApproval," &
                                                "@SQAPReturnSelection," &
                                                "@SQAPReturnAdjustmentApproval," &
                                                "@SQARDAAdjustmentApproval," &
                                                "@SQMFReverseJobs," &
                                                "@SQMFReverseJobEditQty," &
                                                "@SQblnIRFinInvBin," &
                                                "@SQblnAPPriceChangeAllowed," &
                                                "@SQblnGLMergeAccounts," &
                                                "@SQblnARConfirmDeliveryAllowed," &
                                                "@SQblnGLContracts," &
                                                "@SQblnGLLRContracts," &
                                                "@SQblnGLLRContractsMonthly," &
                                                "@SQblnGLLRContractsIncomeStatement," &
                                                "@SQblnAPBuyers," &
                                                "@SQblnBRProjResources," &
                                                "@SQblnBRProjFinInfo," &
                                                "@SQblnBRProjChecklist," &
                                                "@SQblnBRProjCashFlow," &
                                                "@SQblnBinTransfer," &
                                                "@SQblnAPVenReconTypes," &
                                                "@SQblnAPVenRecon," &
                                                "@SQblnAPVenReconWorksheet," &
                                                "@SQblnARPODManagement," &
                                                "@SQblnInvEmployee," &
                                                "@SQblnAPSetupIRApprovers," &
                                                "@SQblnApproveInventoryRequistion," &
                                                "@SQblnIBTBranchTransOrder," &
                                                "@SQblnIBTBranchTrans," &
                                                "@SQblnIBTBranchTransReceipt," &
                                                "@SQblnIBTGoodInTransitRpt," &
                                                " @SQblnARSoftBOMConfiguration," &
                                                " GetDate()," &
                                                " @SQblnIRFinInvPurchaseTargets," &
                                                "@SQblnAPPRBudOnPRApproval," &
                                                "@SQblnAPBudgetAnalysis," &
                                                "@SQblnMFBlockDesc," &
                                                " 0," &
                                                " 0," &
                                                " 0," &
                                                " @SQblnMFBOMItemCostsOnReport" &
                                                ")", cn, tr)

            ' SqlClient binds parameters by name, not by the order they are added. The order of
            ' these AddWithValue calls therefore has no effect; only the VALUES list decides which
            ' column receives which value. Every placeholder in the SQL text needs a parameter of
            ' exactly the same spelling, including odd ones such as @SQbitARVoucerReprint, or the
            ' execute fails because the variable is not declared. A parameter whose name does not
            ' appear in the text is sent but not used.
            cmd.Parameters.AddWithValue("@SQstrUserName", NewUser.UserName)
            ' @SQstrName, @SQstrCellNumber and @SQstrEmail are the second, third and fourth VALUES
            ' entries, straight after the user name. The leading columns of tblUsers therefore
            ' hold the identifying text, and the flags follow them.
            cmd.Parameters.AddWithValue("@SQstrName", NewUser.Name)
            ' AddWithValue picks the SqlDbType from the runtime type of the value it receives, not
            ' from the column. The type sent for each entry in this method therefore follows
            ' whatever the cUser property returns. A String, for example, goes as nvarchar with a
            ' size taken from the value.
            cmd.Parameters.AddWithValue("@SQstrCellNumber", NewUser.CellNumber)
            ' No string here is checked for Nothing. SqlClient treats a parameter whose Value is
            ' Nothing as not supplied, so a Nothing Email or Name makes ExecuteNonQuery throw. The
            ' Catch then rolls back and the caller receives that error.
            cmd.Parameters.AddWithValue("@SQstrEmail", NewUser.Email)
            ' The stored value is whatever ReadHashedPassword returns; this method does not
            ' transform it further.
            cmd.Parameters.AddWithValue("@SQstrPassword", NewUser.ReadHashedPassword)
            ' The admin, locked-out and must-change flags are stored as given; this method applies
            ' no rule between them.
            cmd.Parameters.AddWithValue("@SQblnIsAdmin", NewUser.IsAdmin)
            ' A user created with IsLockedOut set is stored already locked out. Nothing in this
            ' method clears or overrides the flag before the insert.
            cmd.Parameters.AddWithValue("@SQblnIsLockedOut", NewUser.IsLockedOut)
            ' The placeholder is MustChange while the property is IsMustChange. Binding uses only
            ' the placeholder, so renaming the property changes only the right-hand side of this
            ' call.
            cmd.Parameters.AddWithValue("@SQblnMustChange", NewUser.IsMustChange)
            ' CompanySetup and CoFileHandling fill the two entries after MustChange and ahead of
            ' @SQblnGL. Their placeholders use the shorter names Company and CoFileHandle.
            cmd.Parameters.AddWithValue("@SQblnCompany", NewUser.CompanySetup)
            cmd.Parameters.AddWithValue("@SQblnCoFileHandle", NewUser.CoFileHandling)
            ' Parameter names follow the column placeholders rather than the cUser property names.
            ' For example, @SQblnPayables takes APVendors and @SQblnReceivables takes ARCustomers.
            ' Keep the placeholder name when changing a mapping.
            cmd.Parameters.AddWithValue("@SQblnGL", NewUser.GLAccounts)
            cmd.Parameters.AddWithValue("@SQblnPayables", NewUser.APVendors)
            ' APPayments feeds @SQblnPayPayments, and ARReceipts two lines down feeds
            ' @SQblnRecReceipts. Each of these sits right after its Payables or Receivables entry
            ' in VALUES, in the same order as the calls here.
            cmd.Parameters.AddWithValue("@SQblnPayPayments", NewUser.APPayments)
            cmd.Parameters.AddWithValue("@SQblnReceivables", NewUser.ARCustomers)
            cmd.Parameters.AddWithValue("@SQblnRecReceipts", NewUser.ARReceipts)
            ' @SQblnInventory is fed by InvItems. The two Inv placeholders that follow take
            ' InvAdjustments and InvCount, so only this first entry has a placeholder suffix
            ' unlike its property name.
            cmd.Parameters.AddWithValue("@SQblnInventory", NewUser.InvItems)
            cmd.Parameters.AddWithValue("@SQblnInvAdjust", NewUser.InvAdjustments)
            cmd.Parameters.AddWithValue("@SQblnInvCount", NewUser.InvCount)
            ' SMSMessages feeds the generic @SQblnSMS. The other SMS properties feed placeholders
            ' without that prefix or with the words reordered, for example SMSReminders into
            ' @SQblnReminders and SMSBulk into @SQblnBulkSMS.
            cmd.Parameters.AddWithValue("@SQblnSMS", NewUser.SMSMessages)
            cmd.Parameters.AddWithValue("@SQblnBusMgr", NewUser.BusManager)
            ' The generic @SQblnPOS placeholder is fed by POSDrawers. The cashier flag goes to its
            ' own @SQblnPOSCash entry a few lines down.
            cmd.Parameters.AddWithValue("@SQblnPOS", NewUser.POSDrawers)
            ' Centers feeds @SQblnProjects. This is the last entry before @SQdteLastLogin, the
            ' only placeholder in the list with the dte prefix.
            cmd.Parameters.AddWithValue("@SQblnProjects", NewUser.Centers)
            ' LastLogon is passed as NewUser holds it. This method does not substitute a value for
            ' a new user.
            cmd.Parameters.AddWithValue("@SQdteLastLogin", NewUser.LastLogon)
            ' Cashbook takes the entry immediately after the LastLogin date, so the columns
            ' continue with flag placeholders from here.
            cmd.Parameters.AddWithValue("@SQblnCashBook", NewUser.Cashbook)
            cmd.Parameters.AddWithValue("@SQblnReminders", NewUser.SMSReminders)
            cmd.Parameters.AddWithValue("@SQblnMarketing", NewUser.SMSMarketing)
            cmd.Parameters.AddWithValue("@SQblnCollection", NewUser.SMSCollection)
            cmd.Parameters.AddWithValue("@SQblnPOSCash", NewUser.POSCashier)
            ' CompanyAdmin is stored in its own column through @SQblnCoAdmin, separate from
            ' @SQblnIsAdmin near the top. Nothing here requires the two to agree.
            cmd.Parameters.AddWithValue("@SQblnCoAdmin", NewUser.CompanyAdmin)
            cmd.Parameters.AddWithValue("@SQblnMainSum", NewUser.MainSummary)
            ' The GL prefix is dropped from these placeholder names. GLAcctSets, GLJourEnt,
            ' GLBankTrans and GLRecon feed @SQblnAcctSets, @SQblnJournal, @SQblnBankTrans and
            ' @SQblnBankRecon, in that VALUES order.
            cmd.Parameters.AddWithValue("@SQblnAcctSets", NewUser.GLAcctSets)
            cmd.Parameters.AddWithValue("@SQblnJournal", NewUser.GLJourEnt)
            cmd.Parameters.AddWithValue("@SQblnBankTrans", NewUser.GLBankTrans)
            cmd.Parameters.AddWithValue("@SQblnBankRecon", NewUser.GLRecon)
            ' APPurchaseInvoices feeds the abbreviated @SQblnAPPurch, and APPayTaxes on the next
            ' line feeds @SQblnAPTax.
            cmd.Parameters.AddWithValue("@SQblnAPPurch", NewUser.APPurchaseInvoices)
            cmd.Parameters.AddWithValue("@SQblnAPTax", NewUser.APPayTaxes)
            ' ARCreditControl feeds @SQblnARCredit. That column is separate from
            ' @SQblnARCreditNotes and @SQblnARCreditRequests further down, which take
            ' ARCreditNotes and ARSalesCreditRequests.
            cmd.Parameters.AddWithValue("@SQblnARCredit", NewUser.ARCreditControl)
            cmd.Parameters.AddWithValue("@SQblnARSales", NewUser.ARSalesInvoices)
            ' ARBatches feeds @SQblnARBatch. The AP counterpart is @SQAPBatch a little further
            ' down, whose placeholder has no bln prefix.
            cmd.Parameters.AddWithValue("@SQblnARBatch", NewUser.ARBatches)
            cmd.Parameters.AddWithValue("@SQblnInvPricelists", NewUser.InvPricelists)
            ' InvLocations, InvCategories and InvAssembly feed @SQblnInvLoc, @SQblnInvCats and
            ' @SQblnInvAssbly. The shortened spellings must stay identical to the SQL text.
            cmd.Parameters.AddWithValue("@SQblnInvLoc", NewUser.InvLocations)
            cmd.Parameters.AddWithValue("@SQblnInvCats", NewUser.InvCategories)
            cmd.Parameters.AddWithValue("@SQblnInvAssbly", NewUser.InvAssembly)
            ' InvTransfer feeds @SQblnInvTrans. That column is separate from the BinTransfer value
            ' added next and from the IBT branch-transfer flags near the end of the list.
            cmd.Parameters.AddWithValue("@SQblnInvTrans", NewUser.InvTransfer)
            ' This is added far from its place in the VALUES list, where it sits near the end
            ' beside @SQblnAPVenReconTypes. That is harmless because binding is by name. To find
            ' the column it lands in, look it up in the SQL text, not here.
            cmd.Parameters.AddWithValue("@SQblnBinTransfer", NewUser.BinTransfer)
            cmd.Parameters.AddWithValue("@SQblnSMSCredits", NewUser.SMSCredits)
            ' POSDrop keeps the same name on both sides. It sits between @SQblnSMSCredits and
            ' @SQblnBulkSMS in VALUES, just as the calls here do.
            cmd.Parameters.AddWithValue("@SQblnPOSDrop", NewUser.POSDrop)
            cmd.Parameters.AddWithValue("@SQblnBulkSMS", NewUser.SMSBulk)
            ' @SQblnGLExpense is fed by GLJournalCodes. The journal entry flag goes to
            ' @SQblnJournal, and the report flag GLLRListsJournalCodes goes to its own later
            ' placeholder.
            cmd.Parameters.AddWithValue("@SQblnGLExpense", NewUser.GLJournalCodes)
            ' GLDepositSlips feeds @SQblnDeposits. That is the entry before @SQblnInvPDT in
            ' VALUES, the same order as the calls.
            cmd.Parameters.AddWithValue("@SQblnDeposits", NewUser.GLDepositSlips)

            ' InvCountPDT feeds @SQblnInvPDT. It is stored separately from InvCount in
            ' @SQblnInvCount, so granting one does not grant the other.
            cmd.Parameters.AddWithValue("@SQblnInvPDT", NewUser.InvCountPDT)
            ' ARSalesPersons feeds @SQblnARPersons. Do not confuse it with ARDefaultSalesPerson,
            ' which is handled further down and can become NULL in @SQstrSalesName.
            cmd.Parameters.AddWithValue("@SQblnARPersons", NewUser.ARSalesPersons)
            ' This placeholder is spelled @SQAPBatch without the bln prefix. The same goes for
            ' @SQJobCost and @SQGLDept later on, and the spelling here must match the SQL text
            ' exactly.
            cmd.Parameters.AddWithValue("@SQAPBatch", NewUser.APBatches)
            ' APBrowser and ARBrowser fill consecutive entries. InvBrowser and WHShipmentBrowser
            ' have their own placeholders later in the list.
            cmd.Parameters.AddWithValue("@SQblnAPBrowser", NewUser.APBrowser)
            cmd.Parameters.AddWithValue("@SQblnARBrowser", NewUser.ARBrowser)
            ' Templates and AREmail sit between the browser entries and the warehouse entries in
            ' VALUES, matching the order of these calls.
            cmd.Parameters.AddWithValue("@SQblnTemplates", NewUser.Templates)
            cmd.Parameters.AddWithValue("@SQblnAREmail", NewUser.AREmail)
            ' @SQblnWHRec is fed by APReceiving, a warehouse placeholder paired with an AP
            ' property. Its remove flag keeps the same pairing further down: @SQblnWHRecRemove
            ' takes APReceivingRemove.
            cmd.Parameters.AddWithValue("@SQblnWHRec", NewUser.APReceiving)
            ' WHPickTickets feeds @SQblnWHPick, and WHPrintPickTickets on the next line feeds
            ' @SQblnWHBatch. @SQblnWHBatch is the last entry before the server-filled NEWID()
            ' column.
            cmd.Parameters.AddWithValue("@SQblnWHPick", NewUser.WHPickTickets)
            cmd.Parameters.AddWithValue("@SQblnWHBatch", NewUser.WHPrintPickTickets)
            ' @SQblnFiles is the first entry after NEWID(). Removing NEWID() from the SQL text
            ' would shift Files and every later value one column to the left.
            cmd.Parameters.AddWithValue("@SQblnFiles", NewUser.Files)
            ' Unlike the three defaults further down, an empty default location is not turned into
            ' NULL. An empty string is stored as an empty string.
            cmd.Parameters.AddWithValue("@SQstrLocName", NewUser.DefaultInvLocation)
            ' ARCycle and ARInterest feed @SQblnCycle and @SQblnInterest, whose placeholder names
            ' drop the AR prefix.
            cmd.Parameters.AddWithValue("@SQblnCycle", NewUser.ARCycle)
            cmd.Parameters.AddWithValue("@SQblnInterest", NewUser.ARInterest)
            ' The purchase order, requisition, sales order and quote flags here each have a
            ' matching Remove flag bound later, for example APPurchaseOrders here and
            ' APPurchaseOrdersRemove there. Each is stored in its own column.
            cmd.Parameters.AddWithValue("@SQblnAPOrders", NewUser.APPurchaseOrders)
            cmd.Parameters.AddWithValue("@SQblnAPReq", NewUser.APPurchaseRequisitions)
            cmd.Parameters.AddWithValue("@SQblnAROrders", NewUser.ARSalesOrders)
            cmd.Parameters.AddWithValue("@SQblnARQuotes", NewUser.ARSalesQuotes)
            ' ARSalesQuSystem feeds @SQblnARQuSys. Its remove counterpart, ARSalesQuSystemRemove,
            ' goes into @SQblnARQuSysRemove.
            cmd.Parameters.AddWithValue("@SQblnARQuSys", NewUser.ARSalesQuSystem)
            ' WHStockPick feeds @SQblnWHStPick. The matching remove flag is bound further down to
            ' @SQblnWHStPickRemove.
            cmd.Parameters.AddWithValue("@SQblnWHStPick", NewUser.WHStockPick)
            cmd.Parameters.AddWithValue("@SQblnInvBrowser", NewUser.InvBrowser)
            ' The warehouse properties use long names and the placeholders use short ones:
            ' Shipments to Shp, PrintPackSlips to PrPack, Containers to Cont, PrintManifests to
            ' Mani and ShipmentBrowser to ShBrow.
            cmd.Parameters.AddWithValue("@SQblnWHShp", NewUser.WHShipments)
            cmd.Parameters.AddWithValue("@SQblnWHPrPack", NewUser.WHPrintPackSlips)
            cmd.Parameters.AddWithValue("@SQblnWHCont", NewUser.WHContainers)
            cmd.Parameters.AddWithValue("@SQblnWHMani", NewUser.WHPrintManifests)
            cmd.Parameters.AddWithValue("@SQblnWHShBrow", NewUser.WHShipmentBrowser)
            ' @SQJobCost and @SQGLDept on the next line have no bln prefix. A parameter spelled
            ' with the prefix would not match these placeholders.
            cmd.Parameters.AddWithValue("@SQJobCost", NewUser.JobCost)
            cmd.Parameters.AddWithValue("@SQGLDept", NewUser.GLDepartments)
            ' SubLedger keeps the same name on both sides. It is followed in VALUES by the
            ' collection letters entry, which is fed by ARCollectionLetters.
            cmd.Parameters.AddWithValue("@SQblnSubLedger", NewUser.SubLedger)
            cmd.Parameters.AddWithValue("@SQblnCLetters", NewUser.ARCollectionLetters)
            ' Top20Items feeds @SQblnTop20, and TransactionTabs on the next line feeds
            ' @SQblnTransTab.
            cmd.Parameters.AddWithValue("@SQblnTop20", NewUser.Top20Items)
            cmd.Parameters.AddWithValue("@SQblnTransTab", NewUser.TransactionTabs)
            ' GLRecPayJournal feeds @SQblnRecPayJournal, whose placeholder name drops the GL
            ' prefix.
            cmd.Parameters.AddWithValue("@SQblnRecPayJournal", NewUser.GLRecPayJournal)
            ' ARCategories feeds @SQblnARCats. The AP counterpart, APCategories, feeds
            ' @SQblnAPCats further down.
            cmd.Parameters.AddWithValue("@SQblnARCats", NewUser.ARCategories)
            cmd.Parameters.AddWithValue("@SQblnInvDiscMatrix", NewUser.InvDiscMatrix)

            ' These three AR block flags and the three AP ones below fill six consecutive entries.
            ' The tax-blocking flags @SQblnAPBlockTax and @SQblnARBlockTax are far later in
            ' VALUES, among the Remove flags.
            cmd.Parameters.AddWithValue("@SQblnARBlockDesc", NewUser.ARBlockDescriptions)
            cmd.Parameters.AddWithValue("@SQblnARBlockUnit", NewUser.ARBlockUnits)
            cmd.Parameters.AddWithValue("@SQblnARBlockDiscount", NewUser.ARBlockDiscounts)

            cmd.Parameters.AddWithValue("@SQblnAPBlockDesc", NewUser.APBlockDescriptions)
            cmd.Parameters.AddWithValue("@SQblnAPBlockUnit", NewUser.APBlockUnits)
            cmd.Parameters.AddWithValue("@SQblnAPBlockDiscount", NewUser.APBlockDiscounts)

            ' The driver, vehicle and route flags sit together here. The related WHDelMethod
            ' placeholder is near the end of the list, after @SQblnARShipmentsAuditTrail.
            cmd.Parameters.AddWithValue("@SQblnWHDelDriver", NewUser.WHDelDriver)
            cmd.Parameters.AddWithValue("@SQblnWHDelVehicle", NewUser.WHDelVehicle)
            cmd.Parameters.AddWithValue("@SQblnWHDelRoute", NewUser.WHDelRoute)
            ' ARSalesCreditRequests feeds @SQblnARCreditRequests. Its remove flag,
            ' ARSalesCreditRequestsRemove, goes to @SQblnARCreditRequestsRemove.
            cmd.Parameters.AddWithValue("@SQblnARCreditRequests", NewUser.ARSalesCreditRequests)

            ' BITab, followed by the three cube flags and the three view flags, fills seven
            ' consecutive VALUES entries in the order of these calls.
            cmd.Parameters.AddWithValue("@SQblnBITab", NewUser.BITab)
            cmd.Parameters.AddWithValue("@SQblnBICubeAdd", NewUser.BICubeAdd)
            cmd.Parameters.AddWithValue("@SQblnBICubeEdit", NewUser.BICubeEdit)
            cmd.Parameters.AddWithValue("@SQblnBICubeDelete", NewUser.BICubeDelete)

            ' In the SQL text this placeholder is written " @SQblnBIViewAdd" with a leading space.
            ' SQL ignores that space, so the name still matches this parameter.
            cmd.Parameters.AddWithValue("@SQblnBIViewAdd", NewUser.BIViewAdd)
            cmd.Parameters.AddWithValue("@SQblnBIViewEdit", NewUser.BIViewEdit)
            cmd.Parameters.AddWithValue("@SQblnBIViewDelete", NewUser.BIViewDelete)

            ' ARSendPricelists, InvNumConv and InvSerialTypes are stored exactly as NewUser
            ' returns them. They follow the BI view entries in VALUES.
            cmd.Parameters.AddWithValue("@SQblnARSendPricelists", NewUser.ARSendPricelists)
            cmd.Parameters.AddWithValue("@SQblnInvNumConv", NewUser.InvNumConv)
            cmd.Parameters.AddWithValue("@SQblnInvSerialTypes", NewUser.InvSerialTypes)

            cmd.Parameters.AddWithValue("@SQblnAPCats", NewUser.APCategories)
            ' ARPrintPreview comes after @SQblnAPCats in VALUES. The change-allowed flags that
            ' follow are each stored independently, with no rule between them here.
            cmd.Parameters.AddWithValue("@SQblnARPrintPreview", NewUser.ARPrintPreview)
            cmd.Parameters.AddWithValue("@SQblnARCNChangesAllowed", NewUser.ARCNChangesAllowed)
            cmd.Parameters.AddWithValue("@SQblnARPriceChangeAllowed", NewUser.ARPriceChangeAllowed)
            cmd.Parameters.AddWithValue("@SQblnAPDNChangesAllowed", NewUser.APDNChangesAllowed)
            cmd.Parameters.AddWithValue("@SQblnARInvoiceAdjAllowed", NewUser.ARInvoiceAdjAllowed)
            ' The long placeholder @SQblnARAllowCreditNotesAndRequestItems and its property share
            ' the same suffix, so a rename must change the SQL text and this line together.
            cmd.Parameters.AddWithValue("@SQblnARAllowCreditNotesAndRequestItems", NewUser.ARAllowCreditNotesAndRequestItems)
            ' APPaymentApprovals is stored separately from @SQblnAPPendingPayApprovals further
            ' down, which is fed by APPRPendingPayments.
            cmd.Parameters.AddWithValue("@SQblnAPPaymentApprovals", NewUser.APPaymentApprovals)

            ' InvForecasting keeps its name. On the next lines InvBarcodeLoader feeds
            ' @SQblnInvBarcode and InvCostUpdater feeds @SQblnInvItemCostUpdater.
            cmd.Parameters.AddWithValue("@SQblnInvForecasting", NewUser.InvForecasting)
            cmd.Parameters.AddWithValue("@SQblnInvBarcode", NewUser.InvBarcodeLoader)
            cmd.Parameters.AddWithValue("@SQblnInvItemCostUpdater", NewUser.InvCostUpdater)
            cmd.Parameters.AddWithValue("@SQblnInvItemRenaming", NewUser.InvItemRenaming)
            ' APECOMSettings fills the entry after @SQblnInvItemRenaming, the same order as in
            ' VALUES.
            cmd.Parameters.AddWithValue("@SQblnAPECOMSettings", NewUser.APECOMSettings)

            ' The AP and AR show-stats flags are separate columns, stored one after the other.
            cmd.Parameters.AddWithValue("@SQblnAPShowStatsOnDocs", NewUser.APShowStatsOnDocs)
            cmd.Parameters.AddWithValue("@SQblnARShowStatsOnDocs", NewUser.ARShowStatsOnDocs)

            ' GLOpenItemAlloc is the last entry before the GL report group that starts on the next
            ' line.
            cmd.Parameters.AddWithValue("@SQblnGLOpenItemAlloc", NewUser.GLOpenItemAlloc)

            ' The GL report group runs in the same order as VALUES from @SQblnGLLR to
            ' @SQblnGLLRListsJournalCodes. Each property name equals its placeholder suffix, so
            ' this block can be checked against the SQL text line by line.
            cmd.Parameters.AddWithValue("@SQblnGLLR", NewUser.GLLR)
            cmd.Parameters.AddWithValue("@SQblnGLLRFin", NewUser.GLLRFin)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinBalSheetStd", NewUser.GLLRFinBalSheetStd)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinBalSheetComp", NewUser.GLLRFinBalSheetComp)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinIncomeStd", NewUser.GLLRFinIncomeStd)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinIncomeComp", NewUser.GLLRFinIncomeComp)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinIncomeMulti", NewUser.GLLRFinIncomeMulti)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinIncomeGP", NewUser.GLLRFinIncomeGP)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinIncomeMini", NewUser.GLLRFinIncomeMini)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinTrialBal", NewUser.GLLRFinTrialBal)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinPerMovement", NewUser.GLLRFinPerMovement)
            cmd.Parameters.AddWithValue("@SQblnGLLRFinMultiCompany", NewUser.GLLRFinMultiCompany)
            ' GLLRTranCashBook belongs to this group by name, but its placeholder and its call
            ' both come much later, after @SQblnAPPendingPayApprovals.
            cmd.Parameters.AddWithValue("@SQblnGLLRTran", NewUser.GLLRTran)
            cmd.Parameters.AddWithValue("@SQblnGLLRTranLedger", NewUser.GLLRTranLedger)
            cmd.Parameters.AddWithValue("@SQblnGLLRTranEntryType", NewUser.GLLRTranEntryType)
            cmd.Parameters.AddWithValue("@SQblnGLLRTranTax", NewUser.GLLRTranTax)
            cmd.Parameters.AddWithValue("@SQblnGLLRTranDocTran", NewUser.GLLRTranDocTran)
            ' The budget report flags are stored one by one. Setting @SQblnGLLRBudgets does not
            ' set the four entries beneath it.
            cmd.Parameters.AddWithValue("@SQblnGLLRBudgets", NewUser.GLLRBudgets)
            cmd.Parameters.AddWithValue("@SQblnGLLRBudgetsAmounts", NewUser.GLLRBudgetsAmounts)
            cmd.Parameters.AddWithValue("@SQblnGLLRBudgetsCompIncome", NewUser.GLLRBudgetsCompIncome)
            cmd.Parameters.AddWithValue("@SQblnGLLRBudgetsCompIncomeF", NewUser.GLLRBudgetsCompIncomeF)
            cmd.Parameters.AddWithValue("@SQblnGLLRBudgetsCompBalSheet", NewUser.GLLRBudgetsCompBalSheet)
            ' The department report flags follow the budget flags in VALUES, in the order of these
            ' calls.
            cmd.Parameters.AddWithValue("@SQblnGLLRDept", NewUser.GLLRDept)
            cmd.Parameters.AddWithValue("@SQblnGLLRDeptBalSheetStd", NewUser.GLLRDeptBalSheetStd)
            cmd.Parameters.AddWithValue("@SQblnGLLRDeptIncomeStd", NewUser.GLLRDeptIncomeStd)
            cmd.Parameters.AddWithValue("@SQblnGLLRDeptIncomeComp", NewUser.GLLRDeptIncomeComp)
            cmd.Parameters.AddWithValue("@SQblnGLLRDeptTrialBal", NewUser.GLLRDeptTrialBal)
            cmd.Parameters.AddWithValue("@SQblnGLLRDeptLedger", NewUser.GLLRDeptLedger)
            cmd.Parameters.AddWithValue("@SQblnGLLRDeptBudgetAmounts", NewUser.GLLRDeptBudgetAmounts)
            cmd.Parameters.AddWithValue("@SQblnGLLRDeptCompIncome", NewUser.GLLRDeptCompIncome)
            cmd.Parameters.AddWithValue("@SQblnGLLRLists", NewUser.GLLRLists)
            cmd.Parameters.AddWithValue("@SQblnGLLRListsAccounts", NewUser.GLLRListsAccounts)
            cmd.Parameters.AddWithValue("@SQblnGLLRListsAccountSets", NewUser.GLLRListsAccountSets)
            cmd.Parameters.AddWithValue("@SQblnGLLRListsJournalCodes", NewUser.GLLRListsJournalCodes)

            ' The GL custom report group, from @SQblnGLCR to @SQblnGLCRListsProfitCenters, is
            ' added in the same order as its VALUES entries, with matching property names.
            cmd.Parameters.AddWithValue("@SQblnGLCR", NewUser.GLCR)
            cmd.Parameters.AddWithValue("@SQblnGLCRFin", NewUser.GLCRFin)
            cmd.Parameters.AddWithValue("@SQblnGLCRFinIncome", NewUser.GLCRFinIncome)
            cmd.Parameters.AddWithValue("@SQblnGLCRFinIncomeMulti", NewUser.GLCRFinIncomeMulti)
            cmd.Parameters.AddWithValue("@SQblnGLCRTran", NewUser.GLCRTran)
            cmd.Parameters.AddWithValue("@SQblnGLCRTranAlloc", NewUser.GLCRTranAlloc)
            cmd.Parameters.AddWithValue("@SQblnGLCRTranAllocMissing", NewUser.GLCRTranAllocMissing)
            cmd.Parameters.AddWithValue("@SQblnGLCRBudget", NewUser.GLCRBudget)
            cmd.Parameters.AddWithValue("@SQblnGLCRBudgetCompBudget", NewUser.GLCRBudgetCompBudget)
            cmd.Parameters.AddWithValue("@SQblnGLCRLists", NewUser.GLCRLists)
            cmd.Parameters.AddWithValue("@SQblnGLCRListsProfitCenters", NewUser.GLCRListsProfitCenters)

            ' The AP report group follows VALUES order except for the invoice documents flag and
            ' the extra ETIMS name added among these lines.
            cmd.Parameters.AddWithValue("@SQblnAPPR", NewUser.APPR)
            cmd.Parameters.AddWithValue("@SQblnAPPRFin", NewUser.APPRFin)
            cmd.Parameters.AddWithValue("@SQblnAPPRFinVendorAged", NewUser.APPRFinVendorAged)
            cmd.Parameters.AddWithValue("@SQblnAPPRTran", NewUser.APPRTran)
            cmd.Parameters.AddWithValue("@SQblnAPPRTranVendorPurchases", NewUser.APPRTranVendorPurchases)
            ' APPRTranInvoiceDocs is added here among the AP report flags, but its placeholder is
            ' near the end of VALUES, after @SQblnBankManager. Name binding still puts it in that
            ' later column.
            cmd.Parameters.AddWithValue("@SQblnAPPRTranInvoiceDocs", NewUser.APPRTranInvoiceDocs)
            cmd.Parameters.AddWithValue("@SQblnAPPRTranPendingPurchaseOrders", NewUser.APPRTranPendingPurchaseOrders)
            cmd.Parameters.AddWithValue("@SQblnAPPRTranPendingPurchaseReq", NewUser.APPRTranPendingPurchaseReq)
            cmd.Parameters.AddWithValue("@SQblnAPPRTranVendorTran", NewUser.APPRTranVendorTran)
            cmd.Parameters.AddWithValue("@SQblnAPETIMSPurchasesTrans", NewUser.APETIMSPurchasesTrans)
            cmd.Parameters.AddWithValue("@SQblnAPPRLists", NewUser.APPRLists)
            cmd.Parameters.AddWithValue("@SQblnAPPRListsVendors", NewUser.APPRListsVendors)
            cmd.Parameters.AddWithValue("@SQblnAPPRListsContacts", NewUser.APPRListsContacts)
            ' This is added out of VALUES order, next to the other AP report values; its column
            ' position is still set by the SQL text.
            cmd.Parameters.AddWithValue("@SQblnAPBuyers", NewUser.APBuyers)

            ' The AR report group, from @SQblnARRR to @SQblnARRRListsContactsList, follows VALUES
            ' order with property names equal to the placeholder suffixes.
            cmd.Parameters.AddWithValue("@SQblnARRR", NewUser.ARRR)
            cmd.Parameters.AddWithValue("@SQblnARRRFin", NewUser.ARRRFin)
            cmd.Parameters.AddWithValue("@SQblnARRRFinCustAged", NewUser.ARRRFinCustAged)
            cmd.Parameters.AddWithValue("@SQblnARRRFinCallSheet", NewUser.ARRRFinCallSheet)
            cmd.Parameters.AddWithValue("@SQblnARRRFinCustStatements", NewUser.ARRRFinCustStatements)
            cmd.Parameters.AddWithValue("@SQblnARRRFinSalesStatements", NewUser.ARRRFinSalesStatements)
            cmd.Parameters.AddWithValue("@SQblnARRRFinInvoiceGP", NewUser.ARRRFinInvoiceGP)
            ' The spelling Profiability is used in both the placeholder and the property. A
            ' correction in one place only would stop the name matching the SQL text.
            cmd.Parameters.AddWithValue("@SQblnARRRFinCustProfiability", NewUser.ARRRFinCustProfiability)
            cmd.Parameters.AddWithValue("@SQblnARRRFinCustSalesTargets", NewUser.ARRRFinCustSalesTargets)
            cmd.Parameters.AddWithValue("@SQblnARRRFinCustSalesTrends", NewUser.ARRRFinCustSalesTrends)
            cmd.Parameters.AddWithValue("@SQblnARRRFinSPPerf", NewUser.ARRRFinSPPerf)
            cmd.Parameters.AddWithValue("@SQblnARRRFinSPTargets", NewUser.ARRRFinSPTargets)
            cmd.Parameters.AddWithValue("@SQblnARRRTran", NewUser.ARRRTran)
            cmd.Parameters.AddWithValue("@SQblnARRRTranCustSales", NewUser.ARRRTranCustSales)
            cmd.Parameters.AddWithValue("@SQblnARRRTranSPSales", NewUser.ARRRTranSPSales)
            cmd.Parameters.AddWithValue("@SQblnARRRTranSPMissing", NewUser.ARRRTranSPMissing)
            ' ARRRTranInvoiceDocs sits in VALUES order here. Its AP counterpart,
            ' APPRTranInvoiceDocs, sits near the end of the list.
            cmd.Parameters.AddWithValue("@SQblnARRRTranInvoiceDocs", NewUser.ARRRTranInvoiceDocs)
            cmd.Parameters.AddWithValue("@SQblnARRRTranCashUp", NewUser.ARRRTranCashUp)
            cmd.Parameters.AddWithValue("@SQblnARRRTranPendingSalesOrders", NewUser.ARRRTranPendingSalesOrders)
            cmd.Parameters.AddWithValue("@SQblnARRRTranClosedSalesOrders", NewUser.ARRRTranClosedSalesOrders)
            cmd.Parameters.AddWithValue("@SQblnARRRTranCredits", NewUser.ARRRTranCredits)
            cmd.Parameters.AddWithValue("@SQblnARRRTranCustTran", NewUser.ARRRTranCustTran)
            ' ARRRTranOpenQuotes is the last transaction entry before the AR list reports start
            ' with @SQblnARRRLists.
            cmd.Parameters.AddWithValue("@SQblnARRRTranOpenQuotes", NewUser.ARRRTranOpenQuotes)
            cmd.Parameters.AddWithValue("@SQblnARRRLists", NewUser.ARRRLists)
            cmd.Parameters.AddWithValue("@SQblnARRRListsPricelist", NewUser.ARRRListsPricelist)
            cmd.Parameters.AddWithValue("@SQblnARRRListsCustomers", NewUser.ARRRListsCustomers)
            cmd.Parameters.AddWithValue("@SQblnARRRListsSalesPersons", NewUser.ARRRListsSalesPersons)
            cmd.Parameters.AddWithValue("@SQblnARRRListsContactsList", NewUser.ARRRListsContactsList)

            ' The inventory report group, from @SQblnIR to @SQblnIRListsAdjustments, is added in
            ' VALUES order. The only call placed out of order is the IRRepackaging one just after
            ' it.
            cmd.Parameters.AddWithValue("@SQblnIR", NewUser.IR)
            cmd.Parameters.AddWithValue("@SQblnIRFin", NewUser.IRFin)
            cmd.Parameters.AddWithValue("@SQblnIRFinInvAged", NewUser.IRFinInvAged)
            cmd.Parameters.AddWithValue("@SQblnIRFinInvValuation", NewUser.IRFinInvValuation)
            cmd.Parameters.AddWithValue("@SQblnIRFinLocSum", NewUser.IRFinLocSum)
            cmd.Parameters.AddWithValue("@SQblnIRFinInvLoc", NewUser.IRFinInvLoc)
            cmd.Parameters.AddWithValue("@SQblnIRFinQuantity", NewUser.IRFinQuantity)
            cmd.Parameters.AddWithValue("@SQblnIRFinQuantityLoc", NewUser.IRFinQuantityLoc)
            ' IRFinInvSalesTargets keeps its own name. The purchase-target placeholder
            ' @SQblnIRFinInvPurchaseTargets near the end is fed by APPRTranPurchaseTargets
            ' instead.
            cmd.Parameters.AddWithValue("@SQblnIRFinInvSalesTargets", NewUser.IRFinInvSalesTargets)
            cmd.Parameters.AddWithValue("@SQblnIRTran", NewUser.IRTran)
            cmd.Parameters.AddWithValue("@SQblnIRTranInvSales", NewUser.IRTranInvSales)
            cmd.Parameters.AddWithValue("@SQblnIRTranInvTran", NewUser.IRTranInvTran)
            cmd.Parameters.AddWithValue("@SQblnIRTranInvLedger", NewUser.IRTranInvLedger)
            cmd.Parameters.AddWithValue("@SQblnIRTranInvLedgerLoc", NewUser.IRTranInvLedgerLoc)
            cmd.Parameters.AddWithValue("@SQblnIRTranNegInvCorrections", NewUser.IRTranNegInvCorrections)
            cmd.Parameters.AddWithValue("@SQblnIRTranPricelistChangeLog", NewUser.IRTranPricelistChangeLog)
            cmd.Parameters.AddWithValue("@SQblnIRTranSegInvMovement", NewUser.IRTranSegInvMovement)
            cmd.Parameters.AddWithValue("@SQblnIRTranSegInvSales", NewUser.IRTranSegInvSales)
            cmd.Parameters.AddWithValue("@SQblnIRTranSerializedItemTracking", NewUser.IRTranSerializedItemTracking)
            cmd.Parameters.AddWithValue("@SQblnIRLists", NewUser.IRLists)
            cmd.Parameters.AddWithValue("@SQblnIRListsPricing", NewUser.IRListsPricing)
            cmd.Parameters.AddWithValue("@SQblnIRListsInventory", NewUser.IRListsInventory)
            cmd.Parameters.AddWithValue("@SQblnIRListsStockCountSheets", NewUser.IRListsStockCountSheets)
            cmd.Parameters.AddWithValue("@SQblnIRListsAdjustments", NewUser.IRListsAdjustments)
            ' This is added among the inventory report values, but its placeholder sits near the
            ' end of VALUES, beside @SQblnInvIsRepackaging.
            cmd.Parameters.AddWithValue("@SQblnIRRepackaging", NewUser.IRRepackaging)

            ' The four warehouse report entries run from @SQblnWR to
            ' @SQblnWROrdersPendingSalesOrders, in VALUES order.
            cmd.Parameters.AddWithValue("@SQblnWR", NewUser.WR)
            cmd.Parameters.AddWithValue("@SQblnWROrders", NewUser.WROrders)
            cmd.Parameters.AddWithValue("@SQblnWROrdersPendingPurchaseOrders", NewUser.WROrdersPendingPurchaseOrders)
            cmd.Parameters.AddWithValue("@SQblnWROrdersPendingSalesOrders", NewUser.WROrdersPendingSalesOrders)

            ' The six POS report entries follow the warehouse reports in VALUES and are added in
            ' that same order.
            cmd.Parameters.AddWithValue("@SQblnPOSR", NewUser.POSR)
            cmd.Parameters.AddWithValue("@SQblnPOSRFin", NewUser.POSRFin)
            cmd.Parameters.AddWithValue("@SQblnPOSRFinDrawerClosing", NewUser.POSRFinDrawerClosing)
            cmd.Parameters.AddWithValue("@SQblnPOSRFinCashierVariance", NewUser.POSRFinCashierVariance)
            cmd.Parameters.AddWithValue("@SQblnPOSRLists", NewUser.POSRLists)
            cmd.Parameters.AddWithValue("@SQblnPOSRListsCashDrawers", NewUser.POSRListsCashDrawers)

            ' The business report group follows VALUES order through @SQblnBRAdmin. The calls
            ' after it jump to placeholders that sit much later before returning to
            ' @SQblnBRAdminHistory.
            cmd.Parameters.AddWithValue("@SQblnBR", NewUser.BR)
            cmd.Parameters.AddWithValue("@SQblnBRProj", NewUser.BRProj)
            cmd.Parameters.AddWithValue("@SQblnBRProjTender", NewUser.BRProjTender)
            cmd.Parameters.AddWithValue("@SQblnBRProjAlloc", NewUser.BRProjAlloc)
            cmd.Parameters.AddWithValue("@SQblnBRProjMissingAllow", NewUser.BRProjMissingAllow)
            cmd.Parameters.AddWithValue("@SQblnBRProjSalesMatrix", NewUser.BRProjSalesMatrix)
            cmd.Parameters.AddWithValue("@SQblnBRProjPurchMatrix", NewUser.BRProjPurchMatrix)
            cmd.Parameters.AddWithValue("@SQblnBRProjCombinedMatrix", NewUser.BRProjCombinedMatrix)
            cmd.Parameters.AddWithValue("@SQblnBRProjActvsBudget", NewUser.BRProjActvsBudget)
            cmd.Parameters.AddWithValue("@SQblnBRAdmin", NewUser.BRAdmin)
            ' BRProjResources and the three project flags after it feed placeholders near the end
            ' of VALUES, placed after @SQblnAPBuyers rather than after @SQblnBRAdmin.
            cmd.Parameters.AddWithValue("@SQblnBRProjResources", NewUser.BRProjResources)
            cmd.Parameters.AddWithValue("@SQblnBRProjFinInfo", NewUser.BRProjFinInfo)
            cmd.Parameters.AddWithValue("@SQblnBRProjChecklist", NewUser.BRProjChecklist)
            cmd.Parameters.AddWithValue("@SQblnBRProjCashFlow", NewUser.BRProjCashFlow)
            ' These three are placed here although their placeholders appear near the end of
            ' VALUES. Only name matching ties them to their columns.
            cmd.Parameters.AddWithValue("@SQblnIRFinInvPurchaseTargets", NewUser.APPRTranPurchaseTargets)
            cmd.Parameters.AddWithValue("@SQblnAPBudgetAnalysis", NewUser.APBudgetAnalysis)
            cmd.Parameters.AddWithValue("@SQblnAPPRBudOnPRApproval", NewUser.APPRBudOnPRApproval)
            ' BRAdminHistory is back in VALUES order, straight after @SQblnBRAdmin, with
            ' @SQblnSMSRLog next.
            cmd.Parameters.AddWithValue("@SQblnBRAdminHistory", NewUser.BRAdminHistory)
            cmd.Parameters.AddWithValue("@SQblnSMSRLog", NewUser.SMSRLog)

            ' The report-group flags from @SQblnGLJournalReports to @SQblnSMSR follow VALUES
            ' order. The SMS report flag comes after the GL, AP, AR and inventory report flags.
            cmd.Parameters.AddWithValue("@SQblnGLJournalReports", NewUser.GLJournalReports)
            cmd.Parameters.AddWithValue("@SQblnGLTransactionReports", NewUser.GLTransactionReports)
            cmd.Parameters.AddWithValue("@SQblnAPPaymentsReports", NewUser.APPaymentsReports)
            cmd.Parameters.AddWithValue("@SQblnAPTransactionsReports", NewUser.APTransactionsReports)
            cmd.Parameters.AddWithValue("@SQblnARReceiptsReports", NewUser.ARReceiptsReports)
            cmd.Parameters.AddWithValue("@SQblnARTransactionsReports", NewUser.ARTransactionsReports)
            cmd.Parameters.AddWithValue("@SQblnISalesReports", NewUser.ISalesReports)
            cmd.Parameters.AddWithValue("@SQblnITransactionsReports", NewUser.ITransactionsReports)
            cmd.Parameters.AddWithValue("@SQblnSMSR", NewUser.SMSR)

            ' ARFHQCanApprove and ARFHQCreatePurchaseOrder feed placeholders without the AR
            ' prefix: @SQblnFHQCanApprove and @SQblnFHQCreatePurchaseOrder.
            cmd.Parameters.AddWithValue("@SQblnFHQCanApprove", NewUser.ARFHQCanApprove)
            cmd.Parameters.AddWithValue("@SQblnFHQCreatePurchaseOrder", NewUser.ARFHQCreatePurchaseOrder)
            cmd.Parameters.AddWithValue("@SQblnARViewMarginPercentage", NewUser.ARViewMarginPercentage)
            ' @SQblnAPPendingPayApprovals is fed by APPRPendingPayments. It is a separate column
            ' from @SQblnAPPaymentApprovals bound earlier.
            cmd.Parameters.AddWithValue("@SQblnAPPendingPayApprovals", NewUser.APPRPendingPayments)
            cmd.Parameters.AddWithValue("@SQblnGLLRTranCashBook", NewUser.GLLRTranCashBook)
            cmd.Parameters.AddWithValue("@SQblnAPPRTranVendAccrual", NewUser.APPRTranVendAccrual)
            cmd.Parameters.AddWithValue("@SQblnIRListsItemWhereUsed", NewUser.IRListsItemWhereUsed)
            cmd.Parameters.AddWithValue("@SQblnIRTranBillOfMaterials", NewUser.IRTranBillOfMaterials)
            ' APPurchaseBulkRFQ feeds @SQblnAPBulkRFQ. The report flag APPRTranBulkRFQ and the
            ' remove flag APPurchaseBulkRFQRemove each have their own placeholders.
            cmd.Parameters.AddWithValue("@SQblnAPBulkRFQ", NewUser.APPurchaseBulkRFQ)
            cmd.Parameters.AddWithValue("@SQblnInvProdSchedule", NewUser.InvProdSchedule)
            cmd.Parameters.AddWithValue("@SQblnIRListsProductionSchedule", NewUser.IRListsProductionSchedule)
            cmd.Parameters.AddWithValue("@SQblnAPPRTranBulkRFQ", NewUser.APPRTranBulkRFQ)

            ' ARReceiptsReversal feeds @SQblnRecReceiptsReversal, which follows the short naming
            ' of @SQblnRecReceipts from earlier in the list.
            cmd.Parameters.AddWithValue("@SQblnRecReceiptsReversal", NewUser.ARReceiptsReversal)
            cmd.Parameters.AddWithValue("@SQblnARRRTranSalesSummary", NewUser.ARRRTranSalesSummary)

            ' DashMain and DashAR are the first two dashboard entries. DashAP, DashInventory,
            ' DashWarehouse and DashBusiness appear much later in VALUES.
            cmd.Parameters.AddWithValue("@SQblnDashMain", NewUser.DashMain)
            cmd.Parameters.AddWithValue("@SQblnDashAR", NewUser.DashAR)
            ' Changing the customer on a sales order and on a sales quote are separate flags,
            ' stored in consecutive columns.
            cmd.Parameters.AddWithValue("@SQblnARChangeCustOnSO", NewUser.ARChangeCustOnSO)
            cmd.Parameters.AddWithValue("@SQblnARChangeCustOnSQ", NewUser.ARChangeCustOnSQ)

            ' The Remove placeholders use short names and the properties use long ones, for
            ' example APPurchaseOrdersRemove into @SQblnAPOrdersRemove. They follow VALUES order,
            ' including the two block-tax flags between them.
            cmd.Parameters.AddWithValue("@SQblnAPOrdersRemove", NewUser.APPurchaseOrdersRemove)
            cmd.Parameters.AddWithValue("@SQblnAPReqRemove", NewUser.APPurchaseRequisitionsRemove)
            cmd.Parameters.AddWithValue("@SQblnAROrdersRemove", NewUser.ARSalesOrdersRemove)
            cmd.Parameters.AddWithValue("@SQblnARQuotesRemove", NewUser.ARSalesQuotesRemove)
            cmd.Parameters.AddWithValue("@SQblnARCreditRequestsRemove", NewUser.ARSalesCreditRequestsRemove)
            ' APBlockTax and ARBlockTax sit among the Remove entries in VALUES, not beside the
            ' other block flags such as @SQblnARBlockDesc.
            cmd.Parameters.AddWithValue("@SQblnAPBlockTax", NewUser.APBlockTax)
            cmd.Parameters.AddWithValue("@SQblnARBlockTax", NewUser.ARBlockTax)
            cmd.Parameters.AddWithValue("@SQblnAPBulkRFQRemove", NewUser.APPurchaseBulkRFQRemove)
            cmd.Parameters.AddWithValue("@SQblnARQuSysRemove", NewUser.ARSalesQuSystemRemove)
            cmd.Parameters.AddWithValue("@SQblnWHStPickRemove", NewUser.WHStockPickRemove)
            cmd.Parameters.AddWithValue("@SQblnWHRecRemove", NewUser.APReceivingRemove)
            cmd.Parameters.AddWithValue("@SQblnWHShpRemove", NewUser.WHShipmentsRemove)
            cmd.Parameters.AddWithValue("@SQblnWHContRemove", NewUser.WHContainersRemove)

            ' The matrix type view, edit and remove flags fill three consecutive columns. Each is
            ' stored as given, so edit can be set without view.
            cmd.Parameters.AddWithValue("@SQblnARMatrixType", NewUser.ARMatrixType)
            cmd.Parameters.AddWithValue("@SQblnARMatrixTypeEdit", NewUser.ARMatrixTypeEdit)
            cmd.Parameters.AddWithValue("@SQblnARMatrixTypeRemove", NewUser.ARMatrixTypeRemove)

            ' IRTranInvEfficiency and InvLotNumExpiryDates come straight after the matrix type
            ' entries in VALUES.
            cmd.Parameters.AddWithValue("@SQblnIRTranInvEfficiency", NewUser.IRTranInvEfficiency)
            cmd.Parameters.AddWithValue("@SQblnInvLotNumExpiryDates", NewUser.InvLotNumExpiryDates)

            ' ARRRTranMatrixTypeChangeLog keeps its own name and sits before
            ' @SQblnInvBulkLabelPrinting in VALUES.
            cmd.Parameters.AddWithValue("@SQblnARRRTranMatrixTypeChangeLog", NewUser.ARRRTranMatrixTypeChangeLog)

            cmd.Parameters.AddWithValue("@SQblnInvBulkLabelPrinting", NewUser.InvBulkLabelPrinting)
            ' This placeholder and @SQbitInvWebstoreSync use a bit prefix instead of bln.
            ' @SQbitInvVoucher is singular while the property is InvVouchers.
            cmd.Parameters.AddWithValue("@SQbitInvVoucher", NewUser.InvVouchers)
            ' InvShowItemCost sits between the two bit-prefixed entries. The next VALUES entry
            ' after @SQbitInvWebstoreSync is @SQstrSalesName.
            cmd.Parameters.AddWithValue("@SQblnInvShowItemCost", NewUser.InvShowItemCost)
            cmd.Parameters.AddWithValue("@SQbitInvWebstoreSync", NewUser.InvWebstoreSync)

            ' An empty default sales person is stored as NULL rather than as an empty string. For
            ' example, "" becomes NULL, while any non-empty text is stored unchanged. If
            ' ARDefaultSalesPerson is Nothing, .Length throws before either insert runs; the Catch
            ' then rolls back the open transaction and rethrows.
            If NewUser.ARDefaultSalesPerson.Length = 0 Then
                ' DBNull.Value is what SqlClient sends as SQL NULL. Passing Nothing instead would
                ' leave the parameter unsupplied and make the insert fail.
                cmd.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
            Else
                ' Only a zero-length value counts as empty. A single space has length 1, so " " is
                ' sent and stored as a space, not as NULL.
                cmd.Parameters.AddWithValue("@SQstrSalesName", NewUser.ARDefaultSalesPerson)
            End If

            ' This follows the same rule as the sales person: an empty default AR department
            ' becomes NULL, and any other text is passed as given. A Nothing value throws here and
            ' takes the rollback path.
            If NewUser.ARDefaultDepartment.Length = 0 Then
                ' A text such as "0" is not empty, so it is passed through as "0" and not turned
                ' into NULL. Only "" reaches the NULL branch.
                cmd.Parameters.AddWithValue("@SQintARDept", DBNull.Value)
            Else
                ' The department text goes through AddWithValue as a string, whatever the @SQint
                ' prefix on the placeholder suggests. Any conversion to the column type happens on
                ' the server.
                cmd.Parameters.AddWithValue("@SQintARDept", NewUser.ARDefaultDepartment)
            End If

            ' The same empty-to-NULL rule applies to the default AP department. These three
            ' defaults are the only values in this method that get it; every other value is passed
            ' exactly as NewUser returns it.
            If NewUser.APDefaultDepartment.Length = 0 Then
                ' A Nothing APDefaultDepartment throws here, after the sales person and AR
                ' department checks have passed. Because nothing has been executed yet, the
                ' rollback has no rows to undo.
                cmd.Parameters.AddWithValue("@SQintAPDept", DBNull.Value)
            Else
                ' Any non-empty text, including one made only of spaces, reaches this branch and
                ' is stored as given.
                cmd.Parameters.AddWithValue("@SQintAPDept", NewUser.APDefaultDepartment)
            End If

            ' The placeholder name keeps its spelling as Voucer in both the SQL text and here.
            ' Renaming it in only one place breaks the insert.
            cmd.Parameters.AddWithValue("@SQbitARVoucerReprint", NewUser.ARVoucherReprint)
            ' The AR and AP change-document-info flags follow @SQbitARVoucerReprint in VALUES and
            ' are stored independently.
            cmd.Parameters.AddWithValue("@SQblnARChangeDocInfo", NewUser.ARChangeDocInfo)
            cmd.Parameters.AddWithValue("@SQblnAPChangeDocInfo", NewUser.APChangeDocInfo)

            ' The fixed-asset group is added in VALUES order, from @SQblnFADepreciateAsset through
            ' the FA report flags.
            cmd.Parameters.AddWithValue("@SQblnFADepreciateAsset", NewUser.FADepreciateAsset)
            cmd.Parameters.AddWithValue("@SQblnFAAssets", NewUser.FAAssets)
            cmd.Parameters.AddWithValue("@SQblnFAAssetTypes", NewUser.FAAssetTypes)
            cmd.Parameters.AddWithValue("@SQblnFADepreciationMethods", NewUser.FADepreciationMethods)
            cmd.Parameters.AddWithValue("@SQblnFACostTypes", NewUser.FACostTypes)
            cmd.Parameters.AddWithValue("@SQblnFADisposalMethods", NewUser.FADisposalMethods)
            cmd.Parameters.AddWithValue("@SQblnFAR", NewUser.FAR)
            cmd.Parameters.AddWithValue("@SQblnFARSummary", NewUser.FARSummary)
            cmd.Parameters.AddWithValue("@SQblnFARAssetListing", NewUser.FARAssetListing)
            cmd.Parameters.AddWithValue("@SQblnFARDisposals", NewUser.FARDisposals)
            cmd.Parameters.AddWithValue("@SQblnFARDepreciationListing", NewUser.FARDepreciationListing)
            cmd.Parameters.AddWithValue("@SQblnFARAssetPurchases", NewUser.FARAssetPurchases)
            cmd.Parameters.AddWithValue("@SQblnFARAssetEfficiency", NewUser.FARAssetEfficiency)
            ' InvDimensions and the three value-based price entries sit between the FA report
            ' flags in VALUES, so they are added here in that same place.
            cmd.Parameters.AddWithValue("@SQblnInvDimensions", NewUser.InvDimensions)
            cmd.Parameters.AddWithValue("@SQblnInvValueBasedPrice", NewUser.InvValueBasedPrice)
            cmd.Parameters.AddWithValue("@SQblnInvValueBasedPriceEdit", NewUser.InvValueBasedPriceEdit)
            cmd.Parameters.AddWithValue("@SQblnInvValueBasedPriceRemove", NewUser.InvValueBasedPriceRemove)
            ' FARTran and FARLists follow the value-based price entries and close the fixed-asset
            ' group.
            cmd.Parameters.AddWithValue("@SQblnFARTran", NewUser.FARTran)
            cmd.Parameters.AddWithValue("@SQblnFARLists", NewUser.FARLists)

            ' The adjustment-allowed flags for sales orders, quotes, FHQ, credit notes and credit
            ' requests fill consecutive columns, each taken as given.
            cmd.Parameters.AddWithValue("@SQblnARSOAdjAllowed", NewUser.ARSOAdjAllowed)
            cmd.Parameters.AddWithValue("@SQblnARSQAdjAllowed", NewUser.ARSQAdjAllowed)
            cmd.Parameters.AddWithValue("@SQblnARFHQAdjAllowed", NewUser.ARFHQAdjAllowed)
            cmd.Parameters.AddWithValue("@SQblnARCNAdjAllowed", NewUser.ARCNAdjAllowed)
            cmd.Parameters.AddWithValue("@SQblnARCRAdjAllowed", NewUser.ARCRAdjAllowed)
            cmd.Parameters.AddWithValue("@SQblnARCreditNotes", NewUser.ARCreditNotes)
            ' ARChangeDept and ARChangeCenter a few lines down are permission flags. They are
            ' separate from the default departments sent through @SQintARDept and @SQintAPDept.
            cmd.Parameters.AddWithValue("@SQblnARChangeDept", NewUser.ARChangeDept)
            cmd.Parameters.AddWithValue("@SQblnAPInvoiceAdjAllowed", NewUser.APInvoiceAdjAllowed)
            cmd.Parameters.AddWithValue("@SQblnAPPOAdjAllowed", NewUser.APPOAdjAllowed)
            cmd.Parameters.AddWithValue("@SQblnAPPRAdjAllowed", NewUser.APPRAdjAllowed)
            cmd.Parameters.AddWithValue("@SQblnARChangeCenter", NewUser.ARChangeCenter)

            ' POSEditDiscount feeds the bit-prefixed @SQbitPOSEnableEditDiscount. The POS entries
            ' after it use plural placeholders for singular properties, such as POSOrder into
            ' @SQblnPOSOrders.
            cmd.Parameters.AddWithValue("@SQbitPOSEnableEditDiscount", NewUser.POSEditDiscount)
            cmd.Parameters.AddWithValue("@SQblnPOSOrders", NewUser.POSOrder)
            cmd.Parameters.AddWithValue("@SQblnPOSQuotes", NewUser.POSQuote)
            cmd.Parameters.AddWithValue("@SQblnPOSConvertOrders", NewUser.POSConvertOrder)
            cmd.Parameters.AddWithValue("@SQblnPOSConvertQuotes", NewUser.POSConvertQuote)
            ' The pay-by-account and refund authorisation flags are stored in their own columns,
            ' right after the POS convert entries.
            cmd.Parameters.AddWithValue("@SQblnPOSAuthPayByAccount", NewUser.POSAuthPayByAccount)
            cmd.Parameters.AddWithValue("@SQblnPOSAuthoriseRefunds", NewUser.POSAuthoriseRefunds)
            ' ARCreditBlockSI and ARCreditBlockSO are separate from the ARCreditControl flag bound
            ' earlier.
            cmd.Parameters.AddWithValue("@SQblnARCreditBlockSI", NewUser.ARCreditBlockSI)
            cmd.Parameters.AddWithValue("@SQblnARCreditBlockSO", NewUser.ARCreditBlockSO)
            ' ARDeliveryAdvice and its remove flag are consecutive here. The related
            ' ARDAAdjustmentApproval goes to @SQARDAAdjustmentApproval much later.
            cmd.Parameters.AddWithValue("@SQblnARDeliveryAdvice", NewUser.ARDeliveryAdvice)
            cmd.Parameters.AddWithValue("@SQblnARDeliveryAdviceRemove", NewUser.ARDeliveryAdviceRemove)
            ' InvCanChangeSellingPrice is the last entry before @SQblnARSalesPersonChangeApproval
            ' in VALUES.
            cmd.Parameters.AddWithValue("@SQblnInvCanChangeSellingPrice", NewUser.InvCanChangeSellingPrice)

            cmd.Parameters.AddWithValue("@SQblnARSalesPersonChangeApproval", NewUser.ARSalesPersonChangeApproval)
            ' IRFinInvCostAnalysis sits just before the manufacturing entries in VALUES, away from
            ' the other inventory report flags.
            cmd.Parameters.AddWithValue("@SQblnIRFinInvCostAnalysis", NewUser.IRFinInvCostAnalysis)

            'Manufacturing
            cmd.Parameters.AddWithValue("@SQblnMFWorkOrders", NewUser.MFWorkOrders)
            ' The manufacturing entries follow VALUES order from @SQblnMFWorkOrders to
            ' @SQblnMFBOMAdjustApproval. The two calls after this run then target placeholders at
            ' the end of the list.
            cmd.Parameters.AddWithValue("@SQblnMFJobs", NewUser.MFJobs)
            cmd.Parameters.AddWithValue("@SQblnMFJobAdjustApproval", NewUser.MFJobAdjustApproval)
            cmd.Parameters.AddWithValue("@SQblnMFProductionSchedule", NewUser.MFProductionSchedule)
            cmd.Parameters.AddWithValue("@SQblnMFPostWIP", NewUser.MFPostWIP)
            cmd.Parameters.AddWithValue("@SQblnMFBillOfMaterial", NewUser.MFBillOfMaterial)
            cmd.Parameters.AddWithValue("@SQblnMFBOMAdjustApproval", NewUser.MFBOMAdjustApproval)
            ' This and the next parameter bind to placeholders at the very end of VALUES, after
            ' the three literal 0 entries. Adding them here has no effect on order.
            cmd.Parameters.AddWithValue("@SQblnMFBOMItemCostsOnReport", NewUser.MFBOMProformaPickList)
            cmd.Parameters.AddWithValue("@SQblnMFBlockDesc", NewUser.MFBlockDescriptions)
            ' MFWorkCentres is a separate column from @SQblnInvWorkCentres, which is fed by
            ' InvWorkCentres near the end.
            cmd.Parameters.AddWithValue("@SQblnMFWorkCentres", NewUser.MFWorkCentres)
            cmd.Parameters.AddWithValue("@SQblnMFLabour", NewUser.MFLabour)
            cmd.Parameters.AddWithValue("@SQblnMFMachinery", NewUser.MFMachinery)
            cmd.Parameters.AddWithValue("@SQblnMFTransferJobs", NewUser.MFTransferJobs)
            ' The manufacturing report flags from @SQblnMFR to @SQblnMFRMRP follow VALUES order
            ' and are stored independently.
            cmd.Parameters.AddWithValue("@SQblnMFR", NewUser.MFR)
            cmd.Parameters.AddWithValue("@SQblnMFRTran", NewUser.MFRTran)
            cmd.Parameters.AddWithValue("@SQblnMFRWorkInProgress", NewUser.MFRWorkInProgress)
            cmd.Parameters.AddWithValue("@SQblnMFRProdVariance", NewUser.MFRProdVariance)
            cmd.Parameters.AddWithValue("@SQblnMFRManVariance", NewUser.MFRManVariance)
            cmd.Parameters.AddWithValue("@SQblnMFRLists", NewUser.MFRLists)
            cmd.Parameters.AddWithValue("@SQblnMFRBillOfMaterial", NewUser.MFRBillOfMaterial)
            cmd.Parameters.AddWithValue("@SQblnMFRResource", NewUser.MFRResource)
            cmd.Parameters.AddWithValue("@SQblnMFRItemWhereUsed", NewUser.MFRItemWhereUsed)
            cmd.Parameters.AddWithValue("@SQblnMFRSerialLotOutOfSeq", NewUser.MFRSerialLotOutOfSeq)
            cmd.Parameters.AddWithValue("@SQblnMFRMRP", NewUser.MFRMRP)
            ' InvWorkOrder, InvIntReq and InvIssReq follow @SQblnMFRMRP in VALUES even though they
            ' are inventory names.
            cmd.Parameters.AddWithValue("@SQblnInvWorkOrder", NewUser.InvWorkOrder)
            cmd.Parameters.AddWithValue("@SQblnInvIntReq", NewUser.InvIntReq)
            cmd.Parameters.AddWithValue("@SQblnInvIssReq", NewUser.InvIssReq)
            ' These two AR report flags sit among manufacturing and inventory entries in VALUES,
            ' and the calls here keep that same position.
            cmd.Parameters.AddWithValue("@SQblnARRRTranCustAccrual", NewUser.ARRRTranCustAccrual)
            cmd.Parameters.AddWithValue("@SQblnARRRFinOrderStatement", NewUser.ARRRFinOrderStatement)
            cmd.Parameters.AddWithValue("@SQblnIRListsInvIntReq", NewUser.IRListsInvIntReq)
            cmd.Parameters.AddWithValue("@SQblnMFCloseJobs", NewUser.MFCloseJobs)
            ' FAAssetDisposal feeds @SQblnFAAssetsDisposal, and FAAssetsBuilding on the next line
            ' feeds @SQblnFAAssetsLocations. The placeholder names are what bind.
            cmd.Parameters.AddWithValue("@SQblnFAAssetsDisposal", NewUser.FAAssetDisposal)
            cmd.Parameters.AddWithValue("@SQblnFAAssetsLocations", NewUser.FAAssetsBuilding)
            cmd.Parameters.AddWithValue("@SQblnFARAssetRegister", NewUser.FARAssetRegister)

            ' DashAccountsPayable feeds the short @SQblnDashAP. The inventory and warehouse
            ' dashboard flags follow it in VALUES.
            cmd.Parameters.AddWithValue("@SQblnDashAP", NewUser.DashAccountsPayable)
            cmd.Parameters.AddWithValue("@SQblnDashInventory", NewUser.DashInventory)
            cmd.Parameters.AddWithValue("@SQblnDashWarehouse", NewUser.DashWarehouse)
            ' POApprovalsSetup and ApprovePurchaseOrders are separate columns. The mobile PO
            ' approval flag is bound later through @SQblnMobPhPOApproval.
            cmd.Parameters.AddWithValue("@SQblnPOApprovalsSetup", NewUser.POApprovalsSetup)
            cmd.Parameters.AddWithValue("@SQblnApprovePurchaseOrders", NewUser.ApprovePurchaseOrders)

            ' MFRWCTransfer sits after @SQblnApprovePurchaseOrders in VALUES, not among the other
            ' manufacturing report flags.
            cmd.Parameters.AddWithValue("@SQblnMFRWCTransfer", NewUser.MFRWCTransfer)

            ' InvCatMarginApproval is the last entry before the mobile access group in VALUES.
            cmd.Parameters.AddWithValue("@SQblnInvCatMarginApproval", NewUser.InvCatMarginApproval)

            'Mobile Access Options
            cmd.Parameters.AddWithValue("@SQblnMobSa", NewUser.blnMobSa)
            ' In the mobile group the cUser property names carry the bln prefix themselves, for
            ' example blnMobSaOrdProcess, unlike the other properties in this method.
            cmd.Parameters.AddWithValue("@SQblnMobSaOrdProcess", NewUser.blnMobSaOrdProcess)
            cmd.Parameters.AddWithValue("@SQblnMobSaGeoTrack", NewUser.blnMobSaGeoTrack)

            ' The phone dashboard group runs from @SQblnMobPhDash to @SQblnMobPhDashTimesheet,
            ' with the PO approval entry between its last two dashboard flags.
            cmd.Parameters.AddWithValue("@SQblnMobPhDash", NewUser.blnMobPhDash)
            cmd.Parameters.AddWithValue("@SQblnMobPhDashBankBal", NewUser.blnMobPhDashBankBal)
            cmd.Parameters.AddWithValue("@SQblnMobPhDashSalesItemComp", NewUser.blnMobPhDashSalesItemComp)
            cmd.Parameters.AddWithValue("@SQblnMobPhDashSalesCustCat", NewUser.blnMobPhDashSalesCustCat)
            cmd.Parameters.AddWithValue("@SQblnMobPhDashOutCustCat", NewUser.blnMobPhDashOutCustCat)
            cmd.Parameters.AddWithValue("@SQblnMobPhDashCustVendBal", NewUser.blnMobPhDashCustVendBal)
            cmd.Parameters.AddWithValue("@SQblnMobPhDashInvQty", NewUser.blnMobPhDashInvQty)
            cmd.Parameters.AddWithValue("@SQblnMobPhDashSalesPerf", NewUser.blnMobPhDashSalesPerf)
            cmd.Parameters.AddWithValue("@SQblnMobPhPOApproval", NewUser.blnMobPhPOApproval)
            cmd.Parameters.AddWithValue("@SQblnMobPhDashTimesheet", NewUser.blnMobPhDashTimesheet)

            ' BRProjClaimStmnt sits here rather than with the business report flags. Its
            ' placeholder follows @SQblnMobPhDashTimesheet.
            cmd.Parameters.AddWithValue("@SQblnBRProjClaimStmnt", NewUser.BRProjClaimStmnt)
            cmd.Parameters.AddWithValue("@SQblnARRRTranCancelSalesDocs", NewUser.ARRRTranCancelSalesDocs)
            cmd.Parameters.AddWithValue("@SQblnAREditDeliveryMethod", NewUser.AREditDeliveryMethod)


            ' InvIsRepackaging is immediately followed in VALUES by @SQblnIRRepackaging, which is
            ' bound much earlier in this method.
            cmd.Parameters.AddWithValue("@SQblnInvIsRepackaging", NewUser.InvIsRepackaging)
            ' These three contract billing placeholders carry the Inv prefix but are fed by AR
            ' properties: ARContractBilling, ARContractTypes and ARProcessContractBilling.
            cmd.Parameters.AddWithValue("@SQblnInvContractBilling", NewUser.ARContractBilling)
            cmd.Parameters.AddWithValue("@SQblnInvContractBillingType", NewUser.ARContractTypes)
            cmd.Parameters.AddWithValue("@SQblnInvProcessContractBilling", NewUser.ARProcessContractBilling)
            ' The placeholders here start with ARR, such as @SQblnARRRecurringInvoice, while the
            ' properties start with ARRRTran. The exact ARR spelling must be kept.
            cmd.Parameters.AddWithValue("@SQblnARRRecurringInvoice", NewUser.ARRRTranRecurringInvoice)
            cmd.Parameters.AddWithValue("@SQblnARRContractExpiry", NewUser.ARRRTranContractExpiry)
            cmd.Parameters.AddWithValue("@SQblnARRContractReconciliation", NewUser.ARRRTranContractReconciliation)
            ' APPurchaseReOrders feeds @SQblnAPReOrders. It comes after the contract
            ' reconciliation entry in VALUES.
            cmd.Parameters.AddWithValue("@SQblnAPReOrders", NewUser.APPurchaseReOrders)
            cmd.Parameters.AddWithValue("@SQblnARShipmentsAuditTrail", NewUser.ARShipmentsAuditTrail)
            cmd.Parameters.AddWithValue("@SQblnWHDelMethod", NewUser.WHDelMethod)

            ' DashBusiness sits late in VALUES, after @SQblnWHDelMethod, apart from the other
            ' dashboard flags.
            cmd.Parameters.AddWithValue("@SQblnDashBusiness", NewUser.DashBusiness)
            cmd.Parameters.AddWithValue("@SQblnIRTranLotNumMovement", NewUser.IRTranLotNumMovement)
            cmd.Parameters.AddWithValue("@SQblnBankManager", NewUser.BankManager)
            ' MFRJobStatus follows @SQblnAPPRTranInvoiceDocs in VALUES, so it sits after the AP
            ' invoice documents column.
            cmd.Parameters.AddWithValue("@SQblnMFRJobStatus", NewUser.MFRJobStatus)

            cmd.Parameters.AddWithValue("@SQblnARSalesOrderEDI", NewUser.ARSalesOrderEDI)
            cmd.Parameters.AddWithValue("@SQblnInvWorkCentres", NewUser.InvWorkCentres)
            ' These six placeholders start with @SQ and have no bln prefix, for example
            ' @SQAPGRVAdjustmentApproval. Each parameter name must match that form exactly.
            cmd.Parameters.AddWithValue("@SQAPGRVAdjustmentApproval", NewUser.APGRVAdjustmentApproval)
            cmd.Parameters.AddWithValue("@SQAPReturnSelection", NewUser.APReturnSelection)
            cmd.Parameters.AddWithValue("@SQAPReturnAdjustmentApproval", NewUser.APReturnAdjustmentApproval)
            cmd.Parameters.AddWithValue("@SQARDAAdjustmentApproval", NewUser.ARDAAdjustmentApproval)
            cmd.Parameters.AddWithValue("@SQMFReverseJobs", NewUser.MFReverseJobs)
            cmd.Parameters.AddWithValue("@SQMFReverseJobEditQty", NewUser.MFReverseJobEditQty)
            cmd.Parameters.AddWithValue("@SQblnIRFinInvBin", NewUser.IRFinInvBin)
            ' APPriceChangeAllowed is separate from @SQblnARPriceChangeAllowed bound earlier, so
            ' AR and AP price changes are granted one by one.
            cmd.Parameters.AddWithValue("@SQblnAPPriceChangeAllowed", NewUser.APPriceChangeAllowed)

            ' GLMergeAccounts and ARConfirmDeliveryAllowed come between @SQblnAPPriceChangeAllowed
            ' and the GL contract entries in VALUES.
            cmd.Parameters.AddWithValue("@SQblnGLMergeAccounts", NewUser.GLMergeAccounts)
            cmd.Parameters.AddWithValue("@SQblnARConfirmDeliveryAllowed", NewUser.ARConfirmDeliveryAllowed)
            ' The four GL contract flags are consecutive. Contract reports are stored separately
            ' from GLContracts itself.
            cmd.Parameters.AddWithValue("@SQblnGLContracts", NewUser.GLContracts)
            cmd.Parameters.AddWithValue("@SQblnGLLRContracts", NewUser.GLLRContracts)
            cmd.Parameters.AddWithValue("@SQblnGLLRContractsMonthly", NewUser.GLLRContractsMonthly)
            cmd.Parameters.AddWithValue("@SQblnGLLRContractsIncomeStatement", NewUser.GLLRContractsIncomeStatement)
            ' The short @SQblnAPVenRecon placeholders are fed by the long APVendorRecon
            ' properties. In VALUES they follow @SQblnBinTransfer.
            cmd.Parameters.AddWithValue("@SQblnAPVenReconTypes", NewUser.APVendorReconTypes)
            cmd.Parameters.AddWithValue("@SQblnAPVenRecon", NewUser.APVendorReconciliation)
            cmd.Parameters.AddWithValue("@SQblnAPVenReconWorksheet", NewUser.APVendorReconWorksheet)
            cmd.Parameters.AddWithValue("@SQblnARPODManagement", NewUser.ARPODManagement)
            ' InvEmployees feeds @SQblnInvEmployee, and IRApprovalsSetup on the next line feeds
            ' @SQblnAPSetupIRApprovers.
            cmd.Parameters.AddWithValue("@SQblnInvEmployee", NewUser.InvEmployees)
            cmd.Parameters.AddWithValue("@SQblnAPSetupIRApprovers", NewUser.IRApprovalsSetup)
            ' The spelling Requistion appears in both the placeholder and the property. It must
            ' stay as it is in the SQL text.
            cmd.Parameters.AddWithValue("@SQblnApproveInventoryRequistion", NewUser.ApproveInventoryRequistions)
            ' The four IBT flags fill the columns just before @SQblnARSoftBOMConfiguration, ending
            ' with the goods-in-transit report fed by IBTGoodsInTransitReport.
            cmd.Parameters.AddWithValue("@SQblnIBTBranchTransOrder", NewUser.IBTBranchTransferOrder)
            cmd.Parameters.AddWithValue("@SQblnIBTBranchTrans", NewUser.IBTBranchTransfer)
            cmd.Parameters.AddWithValue("@SQblnIBTBranchTransReceipt", NewUser.IBTBranchTransferReceipt)
            cmd.Parameters.AddWithValue("@SQblnIBTGoodInTransitRpt", NewUser.IBTGoodsInTransitReport)
            ' This placeholder is followed in VALUES by GetDate(), so the column after it is
            ' always set by the server at insert time.
            cmd.Parameters.AddWithValue("@SQblnARSoftBOMConfiguration", NewUser.ARSoftBOMConfiguration)

            ' If the user insert fails, the documents insert is never reached, and the Catch rolls
            ' back anything written inside tr.
            cmd.ExecuteNonQuery()

            ' This second INSERT also has no column list, so its entries must match tblUsersDocs
            ' column order exactly. GetDate() fills the last column from the server clock. It
            ' shares tr with the user insert, so a user row is never kept without its documents
            ' row, and the reverse also holds.
            Dim cmd_Docs As New SqlClient.SqlCommand("INSERT INTO tblUsersDocs VALUES " & _
                                                    "(" & _
                                                    "@SQstrUserName," & _
                                                    "@SQstrInvNumber," & _
                                                    "@SQstrSONumber," & _
                                                    "@SQstrQuoteNumber," & _
                                                    "@SQstrPINumber," & _
                                                    "@SQstrPONumber," & _
                                                    "@SQstrRCNumber," & _
                                                    "@SQstrDPNumber," & _
                                                    "@SQstrJENumber," & _
                                                    "@SQstrCNNumber," & _
                                                    "@SQstrDNNumber," & _
                                                    "@SQstrRQNumber," & _
                                                    "@SQstrQuSysNumber," & _
                                                    "@SQstrGRVNumber," & _
                                                    "@SQstrTKNumber," & _
                                                    "@SQstrSHNumber," & _
                                                    "@SQstrMSNumber," & _
                                                    "@SQstrCRNumber," & _
                                                    "@SQstrRFQNumber," & _
                                                    "@SQstrPSNumber," & _
                                                    "@SQstrDANumber," & _
                                                    "@SQstrWONumber," & _
                                                    "@SQstrJBNumber," & _
                                                    "@SQstrWPNumber," & _
                                                    "@SQstrIWONumber," & _
                                                    "@SQstrPYNumber," & _
                                                    "@SQstrCBNumber," & _
                                                    "@SQstrPRONumber," & _
                                                    "@SQstrBMNumber," & _
                                                    " GetDate()" & _
                                                    ")", cn, tr)

            ' The documents row carries the same UserName as the tblUsers row. That shared value
            ' is the only link between the two rows written here.
            cmd_Docs.Parameters.AddWithValue("@SQstrUserName", NewUser.UserName)
            ' Each default document number is passed as NewUser holds it. Empty strings stay empty
            ' and are not converted to NULL.
            cmd_Docs.Parameters.AddWithValue("@SQstrInvNumber", NewUser.InvNumber)
            ' Unlike the user insert, these calls follow the VALUES order of tblUsersDocs one for
            ' one. Binding is still by name, so the order here has no effect.
            cmd_Docs.Parameters.AddWithValue("@SQstrSONumber", NewUser.SONumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrQuoteNumber", NewUser.QuoteNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrPINumber", NewUser.PINumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrPONumber", NewUser.PONumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrRCNumber", NewUser.RCNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrDPNumber", NewUser.DPNumber)
            ' The journal, credit note and debit note numbers are passed as NewUser holds them.
            ' This method does not check whether a number is already used by another user.
            cmd_Docs.Parameters.AddWithValue("@SQstrJENumber", NewUser.JENumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrCNNumber", NewUser.CNNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrDNNumber", NewUser.DNNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrRQNumber", NewUser.RQNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrQuSysNumber", NewUser.QuSysNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrGRVNumber", NewUser.GRVNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrTKNumber", NewUser.TKNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrSHNumber", NewUser.SHNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrMSNumber", NewUser.MSNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrCRNumber", NewUser.CRNumber)
            ' The RFQ number and the numbers after it are placed exactly where the positional
            ' tblUsersDocs columns expect them. Adding a column to that table requires a new entry
            ' in the SQL text.
            cmd_Docs.Parameters.AddWithValue("@SQstrRFQNumber", NewUser.RFQNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrPSNumber", NewUser.PSNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrDANumber", NewUser.DANumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrWONumber", NewUser.WONumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrJBNumber", NewUser.JBNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrWPNumber", NewUser.WPNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrIWONumber", NewUser.IWONumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrPYNumber", NewUser.PYNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrCBNumber", NewUser.CBNumber)
            cmd_Docs.Parameters.AddWithValue("@SQstrPRONumber", NewUser.PRONumber)
            ' @SQstrBMNumber is the last bound placeholder. After it, only the GetDate() entry
            ' remains, filled from the server clock.
            cmd_Docs.Parameters.AddWithValue("@SQstrBMNumber", NewUser.BMNumber)
            ' If this insert fails after the user row was written, the rollback removes the user
            ' row as well.
            cmd_Docs.ExecuteNonQuery()
            ' Neither row is kept unless both inserts have succeeded.
            tr.Commit()

        Catch ex As Exception

            ' The rollback has its own Try, so an error raised while rolling back is swallowed.
            ' The caller then receives the exception that caused the failure instead of the
            ' rollback error.
            Try

                ' When cn.Open or BeginTransaction threw, tr is still Nothing and there is nothing
                ' to roll back.
                If Not tr Is Nothing Then tr.Rollback()

            Catch

            End Try

            ' The exception is passed on to the caller. Nothing after End Try runs, so NewUser is
            ' neither flagged as stored nor added to the in-memory list.
            Throw ex

        Finally

            ' Errors from Close are swallowed. A failed close then cannot hide the exception being
            ' rethrown, or turn a committed save into a reported failure.
            Try

                ' The Finally runs on both success and failure. It closes the connection even if
                ' it was already open when Add was called, so a caller sharing cn gets it back
                ' closed.
                If cn.State <> ConnectionState.Closed Then cn.Close()

            Catch

            End Try

        End Try

        ' This line is reached only after Commit, because the Catch always rethrows. A user whose
        ' save failed is therefore never flagged as stored or added to the list below.
        NewUser.m_IsInDatabase = True

        ' InnerList is the raw ArrayList behind CollectionBase. Adding through it skips the
        ' OnValidate, OnInsert and OnInsertComplete hooks that List.Add would run. No duplicate
        ' check is made against users already held in the list.
        InnerList.Add(NewUser)
        ' The same instance passed in is returned, now flagged as stored and held in the list, not
        ' a copy.
        Return NewUser

    End Function

#End Region

End Class
End Namespace
