' Saves a user who is already stored back to SQL Server. Save copies the user's profile text,
' hashed password and hundreds of access flags into that user's tblUsers row. It then replaces the
' user's tblUsersDocs row with the document numbers held on the same object. All three statements
' run on one connection under one SqlTransaction, so rights and document setup are committed
' together or not at all. The user name from the object is the key for every statement and is
' never changed. The connection is opened when needed and closed before returning; any failure is
' rolled back and rethrown to the caller.
Imports NorreLio.Desktop
Imports System.Data.SqlClient
Imports NorreLio

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class clUsers
    Inherits CollectionBase

#Region " Methods "

    ''' <summary>
    ''' Writes an existing user back to the database. It only acts when m_IsInDatabase is set; for
    ''' any other user it returns without touching the database and inserts nothing. It does three
    ''' things inside one transaction: it updates the user's row in tblUsers, deletes the user's
    ''' rows in tblUsersDocs, and inserts one new tblUsersDocs row. Either all three stay or none
    ''' do. Any failure is rolled back and rethrown to the caller. The connection is closed before
    ''' the method returns, whether the save worked or not.
    ''' </summary>
    Friend Sub Save(ByRef User As cUser)

        'Save a cUser in the Repository
        If User.m_IsInDatabase Then

            ' This one variable holds two commands in turn: the tblUsers UPDATE first, then the
            ' tblUsersDocs INSERT.
            Dim cmdSave As SqlCommand
            ' Starts as Nothing so the Catch block can tell whether a transaction exists. If
            ' opening the connection or BeginTransaction throws, there is nothing to roll back.
            Dim trnSave As SqlTransaction = Nothing

            ' Every step from opening the connection to Commit sits in this Try, so any failure in
            ' between rolls back the whole save.
            Try

                'Open a database connection
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                ' BeginTransaction needs an open connection, which is why the open check comes
                ' first. While this transaction is pending, every SqlCommand on the connection
                ' must be given trnSave, or ADO.NET refuses to run it. That is why both commands
                ' below pass it.
                trnSave = mSystemVariables.cn.BeginTransaction

                ' One UPDATE sets every profile field and access flag of the user. Placeholders
                ' are bound by name, not position, so the AddWithValue calls below may come in any
                ' order. Every @ name in this text needs a matching parameter, or the statement
                ' fails and the save rolls back. Some placeholders do not follow their column's
                ' name, for example blnAPBatch = @SQAPBatch and blnDept = @SQGLDept, so match on
                ' the placeholder. Each fragment ends in a comma except the last one before WHERE;
                ' a comma left in front of WHERE is a syntax error. The WHERE matches on
                ' strUserName only. If no row has that name, zero rows are updated and no error is
                ' raised.
                cmdSave = New SqlCommand("UPDATE tblUsers SET strName = @SQstrName," _
                                                            & "strCellNumber = @SQstrCellNumber," _
                                                            & "strEmail = @SQstrEmail," _
                                                            & "strPassword = @SQstrPassword," _
                                                            & "blnIsAdmin = @SQblnIsAdmin," _
                                                            & "blnIsLockedOut = @SQblnIsLockedOut," _
                                                            & "blnMustChange = @SQblnMustChange," _
                                                            & "blnCompany = @SQblnCompany," _
                                                            & "blnCoFileHandle = @SQblnCoFileHandle," _
                                                            & "blnGL = @SQblnGL," _
                                                            & "blnPayables = @SQblnPayables," _
                                                            & "blnPayPayments = @SQblnPayPayments," _
                                                            & "blnReceivables = @SQblnReceivables," _
                                                            & "blnRecReceipts = @SQblnRecReceipts," _
                                                            & "blnInventory = @SQblnInventory," _
                                                            & "blnInvAdjust = @SQblnInvAdjust," _
                                                            & "blnInvCount = @SQblnInvCount," _
                                                            & "blnSMS = @SQblnSMS," _
                                                            & "blnBusMgr = @SQblnBusMgr," _
                                                            & "blnPOS = @SQblnPOS," _
                                                            & "blnProjects = @SQblnProjects," _
                                                            & "blnCashBook = @SQblnCashBook," _
                                                            & "blnReminders = @SQblnReminders," _
                                                            & "blnMarketing = @SQblnMarketing," _
                                                            & "blnCollection = @SQblnCollection," _
                                                            & "blnPOSCash = @SQblnPOSCash," _
                                                            & "blnCoAdmin = @SQblnCoAdmin," _
                                                            & "blnMainSum = @SQblnMainSum," _
                                                            & "blnAcctSets = @SQblnAcctSets," _
                                                            & "blnJournal = @SQblnJournal," _
                                                            & "blnBankTrans = @SQblnBankTrans," _
                                                            & "blnBankRecon = @SQblnBankRecon," _
                                                            & "blnAPPurch = @SQblnAPPurch," _
                                                            & "blnAPTax = @SQblnAPTax," _
                                                            & "blnARCredit = @SQblnARCredit," _
                                                            & "blnARSales = @SQblnARSales," _
                                                            & "blnARBatch = @SQblnARBatch," _
                                                            & "blnInvPricelists = @SQblnInvPricelists," _
                                                            & "blnInvLoc = @SQblnInvLoc," _
                                                            & "blnInvCats = @SQblnInvCats," _
                                                            & "blnInvAssbly = @SQblnInvAssbly," _
                                                            & "blnInvTrans = @SQblnInvTrans," _
                                                            & "blnSMSCredits = @SQblnSMSCredits," _
                                                            & "blnPOSDrop = @SQblnPOSDrop," _
                                                            & "blnBulkSMS = @SQblnBulkSMS," _
                                                            & "blnGLExpense = @SQblnGLExpense," _
                                                            & "blnDeposits = @SQblnDeposits," _
                                                            & "blnInvPDT = @SQblnInvPDT," _
                                                            & "blnARPersons = @SQblnARPersons," _
                                                            & "blnAPBatch = @SQAPBatch," _
                                                            & "blnAPBrowser = @SQblnAPBrowser," _
                                                            & "blnARBrowser = @SQblnARBrowser," _
                                                            & "blnTemplates = @SQblnTemplates," _
                                                            & "blnAREmail = @SQblnAREmail," _
                                                            & "blnWHRec = @SQblnWHRec," _
                                                            & "blnWHPick = @SQblnWHPick," _
                                                            & "blnWHBatch = @SQblnWHBatch," _
                                                            & "blnFiles = @SQblnFiles," _
                                                            & "strLocName = @SQstrLocName," _
                                                            & "blnCycle = @SQblnCycle," _
                                                            & "blnInterest = @SQblnInterest," _
                                                            & "blnAPOrders = @SQblnAPOrders," _
                                                            & "blnAPReq = @SQblnAPReq," _
                                                            & "blnAROrders = @SQblnAROrders," _
                                                            & "blnARQuotes = @SQblnARQuotes," _
                                                            & "blnARQuSys = @SQblnARQuSys," _
                                                            & "blnWHStPick = @SQblnWHStPick," _
                                                            & "blnInvBrowser = @SQblnInvBrowser," _
                                                            & "blnWHShp = @SQblnWHShp," _
                                                            & "blnWHPrPack = @SQblnWHPrPack," _
                                                            & "blnWHCont = @SQblnWHCont," _
                                                            & "blnWHMani = @SQblnWHMani," _
                                                            & "blnWHShBrow = @SQblnWHShBrow," _
                                                            & "blnJobCost = @SQJobCost," _
                                                            & "blnDept = @SQGLDept," _
                                                            & "blnSubLedger = @SQblnSubLedger," _
                                                            & "blnCLetters = @SQblnCLetters," _
                                                            & "blnTop20 = @SQblnTop20," _
                                                            & "blnTransTab = @SQblnTransTab," _
                                                            & "blnRecPayJournal = @SQblnRecPayJournal," _
                                                            & "blnARCats = @SQblnARCats," _
                                                            & "blnInvDiscMatrix = @SQblnInvDiscMatrix," _
                                                            & "blnARBlockDesc = @SQblnARBlockDesc," _
                                                            & "blnARBlockUnit = @SQblnARBlockUnit," _
                                                            & "blnARBlockDiscount = @SQblnARBlockDiscount," _
                                                            & "blnAPBlockDesc = @SQblnAPBlockDesc," _
                                                            & "blnAPBlockUnit = @SQblnAPBlockUnit," _
                                                            & "blnAPBlockDiscount = @SQblnAPBlockDiscount," _
                                                            & "blnWHDelDriver = @SQblnWHDelDriver," _
                                                            & "blnWHDelVehicle = @SQblnWHDelVehicle, " _
                                                            & "blnWHDelRoute = @SQblnWHDelRoute, " _
                                                            & "blnARCreditRequests = @SQblnARCreditRequests, " _
                                                            & "blnBITab = @SQblnBITab, " _
                                                            & "blnBICubeAdd = @SQblnBICubeAdd, " _
                                                            & "blnBICubeEdit = @SQblnBICubeEdit, " _
                                                            & "blnBICubeDelete = @SQblnBICubeDelete, " _
                                                            & "blnBIViewAdd = @SQblnBIViewAdd, " _
                                                            & "blnBIViewEdit = @SQblnBIViewEdit, " _
                                                            & "blnBIViewDelete = @SQblnBIViewDelete, " _
                                                            & "blnARSendPricelists = @SQblnARSendPricelists, " _
                                                            & "blnInvNumConv = @SQblnInvNumConv, " _
                                                            & "blnInvSerialTypes = @SQblnInvSerialTypes, " _
                                                            & "blnAPCats = @SQblnAPCats, " _
                                                            & "blnARPrintPreview = @SQblnARPrintPreview, " _
                                                            & "blnARCNChangesAllowed = @SQblnARCNChangesAllowed, " _
                                                            & "blnARPriceChangeAllowed = @SQblnARPriceChangeAllowed, " _
                                                            & "blnAPDNChangesAllowed = @SQblnAPDNChangesAllowed, " _
                                                            & "blnARInvoiceAdjAllowed = @SQblnARInvoiceAdjAllowed, " _
                                                            & "blnARAllowCreditNotesAndRequestItems = @SQblnARAllowCreditNotesAndRequestItems, " _
                                                            & "blnAPPaymentApprovals = @SQblnAPPaymentApprovals, " _
                                                            & "blnInvForecasting = @SQblnInvForecasting, " _
                                                            & "blnInvBarcode = @SQblnInvBarcode, " _
                                                            & "blnInvItemCostUpdater = @SQblnInvItemCostUpdater, " _
                                                            & "blnInvItemRenaming = @SQblnInvItemRenaming, " _
                                                            & "blnAPECOMSettings = @SQblnAPECOMSettings, " _
                                                            & "blnAPShowStatsOnDocs = @SQblnAPShowStatsOnDocs, " _
                                                            & "blnARShowStatsOnDocs = @SQblnARShowStatsOnDocs, " _
                                                            & "blnGLOpenItemAlloc = @SQblnGLOpenItemAlloc," _
                                                            & "blnGLLR = @SQblnGLLR," _
                                                            & "blnGLLRFin = @SQblnGLLRFin," _
                                                            & "blnGLLRFinBalSheetStd = @SQblnGLLRFinBalSheetStd," _
                                                            & "blnGLLRFinBalSheetComp = @SQblnGLLRFinBalSheetComp," _
                                                            & "blnGLLRFinIncomeStd = @SQblnGLLRFinIncomeStd," _
                                                            & "blnGLLRFinIncomeComp = @SQblnGLLRFinIncomeComp," _
                                                            & "blnGLLRFinIncomeMulti = @SQblnGLLRFinIncomeMulti," _
                                                            & "blnGLLRFinIncomeGP = @SQblnGLLRFinIncomeGP," _
                                                            & "blnGLLRFinIncomeMini = @SQblnGLLRFinIncomeMini," _
                                                            & "blnGLLRFinTrialBal = @SQblnGLLRFinTrialBal," _
                                                            & "blnGLLRFinPerMovement = @SQblnGLLRFinPerMovement," _
                                                            & "blnGLLRFinMultiCompany = @SQblnGLLRFinMultiCompany," _
                                                            & "blnGLLRTran = @SQblnGLLRTran," _
                                                            & "blnGLLRTranLedger = @SQblnGLLRTranLedger," _
                                                            & "blnGLLRTranEntryType = @SQblnGLLRTranEntryType," _
                                                            & "blnGLLRTranTax = @SQblnGLLRTranTax," _
                                                            & "blnGLLRTranDocTran = @SQblnGLLRTranDocTran," _
                                                            & "blnGLLRBudgets = @SQblnGLLRBudgets," _
                                                            & "blnGLLRBudgetsAmounts = @SQblnGLLRBudgetsAmounts," _
                                                            & "blnGLLRBudgetsCompIncome = @SQblnGLLRBudgetsCompIncome," _
                                                            & "blnGLLRBudgetsCompIncomeF = @SQblnGLLRBudgetsCompIncomeF," _
                                                            & "blnGLLRBudgetsCompBalSheet = @SQblnGLLRBudgetsCompBalSheet," _
                                                            & "blnGLLRDept = @SQblnGLLRDept," _
                                                            & "blnGLLRDeptBalSheetStd = @SQblnGLLRDeptBalSheetStd," _
                                                            & "blnGLLRDeptIncomeStd = @SQblnGLLRDeptIncomeStd," _
                                                            & "blnGLLRDeptIncomeComp = @SQblnGLLRDeptIncomeComp," _
                                                            & "blnGLLRDeptTrialBal = @SQblnGLLRDeptTrialBal," _
                                                            & "blnGLLRDeptLedger = @SQblnGLLRDeptLedger," _
                                                            & "blnGLLRDeptBudgetAmounts = @SQblnGLLRDeptBudgetAmounts," _
                                                            & "blnGLLRDeptCompIncome = @SQblnGLLRDeptCompIncome," _
                                                            & "blnGLLRLists = @SQblnGLLRLists," _
                                                            & "blnGLLRListsAccounts = @SQblnGLLRListsAccounts," _
                                                            & "blnGLLRListsAccountSets = @SQblnGLLRListsAccountSets," _
                                                            & "blnGLLRListsJournalCodes = @SQblnGLLRListsJournalCodes," _
                                                            & "blnGLCR = @SQblnGLCR," _
                                                            & "blnGLCRFin = @SQblnGLCRFin," _
                                                            & "blnGLCRFinIncome = @SQblnGLCRFinIncome," _
                                                            & "blnGLCRFinIncomeMulti = @SQblnGLCRFinIncomeMulti," _
                                                            & "blnGLCRTran = @SQblnGLCRTran," _
                                                            & "blnGLCRTranAlloc = @SQblnGLCRTranAlloc," _
                                                            & "blnGLCRTranAllocMissing = @SQblnGLCRTranAllocMissing," _
                                                            & "blnGLCRBudget = @SQblnGLCRBudget," _
                                                            & "blnGLCRBudgetCompBudget = @SQblnGLCRBudgetCompBudget," _
                                                            & "blnGLCRLists = @SQblnGLCRLists," _
                                                            & "blnGLCRListsProfitCenters = @SQblnGLCRListsProfitCenters," _
                                                            & "blnAPPR = @SQblnAPPR," _
                                                            & "blnAPPRFin = @SQblnAPPRFin," _
                                                            & "blnAPPRFinVendorAged = @SQblnAPPRFinVendorAged," _
                                                            & "blnAPPRTran = @SQblnAPPRTran," _
                                                            & "blnAPPRTranVendorPurchases = @SQblnAPPRTranVendorPurchases," _
                                                            & "blnAPPRTranPendingPurchaseOrders = @SQblnAPPRTranPendingPurchaseOrders," _
                                                            & "blnAPPRTranPendingPurchaseReq = @SQblnAPPRTranPendingPurchaseReq," _
                                                            & "blnAPPRTranVendorTran = @SQblnAPPRTranVendorTran," _
                                                            & "blnAPPRLists = @SQblnAPPRLists," _
                                                            & "blnAPPRListsVendors = @SQblnAPPRListsVendors," _
                                                            & "blnAPPRListsContacts = @SQblnAPPRListsContacts," _
                                                            & "blnARRR = @SQblnARRR," _
                                                            & "blnARRRFin = @SQblnARRRFin," _
                                                            & "blnARRRFinCustAged = @SQblnARRRFinCustAged," _
                                                            & "blnARRRFinCallSheet = @SQblnARRRFinCallSheet," _
                                                            & "blnARRRFinCustStatements = @SQblnARRRFinCustStatements," _
                                                            & "blnARRRFinSalesStatements = @SQblnARRRFinSalesStatements," _
                                                            & "blnARRRFinInvoiceGP = @SQblnARRRFinInvoiceGP," _
                                                            & "blnARRRFinCustProfiability = @SQblnARRRFinCustProfiability," _
                                                            & "blnARRRFinCustSalesTargets = @SQblnARRRFinCustSalesTargets," _
                                                            & "blnARRRFinCustSalesTrends = @SQblnARRRFinCustSalesTrends," _
                                                            & "blnARRRFinSPPerf = @SQblnARRRFinSPPerf," _
                                                            & "blnARRRFinSPTargets = @SQblnARRRFinSPTargets," _
                                                            & "blnARRRTran = @SQblnARRRTran," _
                                                            & "blnARRRTranCustSales = @SQblnARRRTranCustSales," _
                                                            & "blnARRRTranSPSales = @SQblnARRRTranSPSales," _
                                                            & "blnARRRTranSPMissing = @SQblnARRRTranSPMissing," _
                                                            & "blnARRRTranInvoiceDocs = @SQblnARRRTranInvoiceDocs," _
                                                            & "blnARRRTranCashUp = @SQblnARRRTranCashUp," _
                                                            & "blnARRRTranPendingSalesOrders = @SQblnARRRTranPendingSalesOrders," _
                                                            & "blnARRRTranClosedSalesOrders = @SQblnARRRTranClosedSalesOrders," _
                                                            & "blnARRRTranCredits = @SQblnARRRTranCredits," _
                                                            & "blnARRRTranCustTran = @SQblnARRRTranCustTran," _
                                                            & "blnARRRTranOpenQuotes = @SQblnARRRTranOpenQuotes," _
                                                            & "blnARRRLists = @SQblnARRRLists," _
                                                            & "blnARRRListsPricelist = @SQblnARRRListsPricelist," _
                                                            & "blnARRRListsCustomers = @SQblnARRRListsCustomers," _
                                                            & "blnARRRListsSalesPersons = @SQblnARRRListsSalesPersons," _
                                                            & "blnARRRListsContactsList = @SQblnARRRListsContactsList," _
                                                            & "blnIR = @SQblnIR," _
                                                            & "blnIRFin = @SQblnIRFin," _
                                                            & "blnIRFinInvAged = @SQblnIRFinInvAged," _
                                                            & "blnIRFinInvValuation = @SQblnIRFinInvValuation," _
                                                            & "blnIRFinLocSum = @SQblnIRFinLocSum," _
                                                            & "blnIRFinInvLoc = @SQblnIRFinInvLoc," _
                                                            & "blnIRFinQuantity = @SQblnIRFinQuantity," _
                                                            & "blnIRFinQuantityLoc = @SQblnIRFinQuantityLoc," _
                                                            & "blnIRFinInvSalesTargets = @SQblnIRFinInvSalesTargets," _
                                                            & "blnIRTran = @SQblnIRTran," _
                                                            & "blnIRTranInvSales = @SQblnIRTranInvSales," _
                                                            & "blnIRTranInvTran = @SQblnIRTranInvTran," _
                                                            & "blnIRTranInvLedger = @SQblnIRTranInvLedger," _
                                                            & "blnIRTranInvLedgerLoc = @SQblnIRTranInvLedgerLoc," _
                                                            & "blnIRTranNegInvCorrections = @SQblnIRTranNegInvCorrections," _
                                                            & "blnIRTranPricelistChangeLog = @SQblnIRTranPricelistChangeLog," _
                                                            & "blnIRTranSegInvMovement = @SQblnIRTranSegInvMovement," _
                                                            & "blnIRTranSegInvSales = @SQblnIRTranSegInvSales," _
                                                            & "blnIRTranSerializedItemTracking = @SQblnIRTranSerializedItemTracking," _
                                                            & "blnIRLists = @SQblnIRLists," _
                                                            & "blnIRListsPricing = @SQblnIRListsPricing," _
                                                            & "blnIRListsInventory = @SQblnIRListsInventory," _
                                                            & "blnIRListsStockCountSheets = @SQblnIRListsStockCountSheets," _
                                                            & "blnIRListsAdjustments = @SQblnIRListsAdjustments," _
                                                            & "blnWR = @SQblnWR," _
                                                            & "blnWROrders = @SQblnWROrders," _
                                                            & "blnWROrdersPendingPurchaseOrders = @SQblnWROrdersPendingPurchaseOrders," _
                                                            & "blnWROrdersPendingSalesOrders = @SQblnWROrdersPendingSalesOrders," _
                                                            & "blnPOSR = @SQblnPOSR," _
                                                            & "blnPOSRFin = @SQblnPOSRFin," _
                                                            & "blnPOSRFinDrawerClosing = @SQblnPOSRFinDrawerClosing," _
                                                            & "blnPOSRFinCashierVariance = @SQblnPOSRFinCashierVariance," _
                                                            & "blnPOSRLists = @SQblnPOSRLists," _
                                                            & "blnPOSRListsCashDrawers = @SQblnPOSRListsCashDrawers," _
                                                            & "blnBR = @SQblnBR," _
                                                            & "blnBRProj = @SQblnBRProj," _
                                                            & "blnBRProjTender = @SQblnBRProjTender," _
                                                            & "blnBRProjAlloc = @SQblnBRProjAlloc," _
                                                            & "blnBRProjMissingAllow = @SQblnBRProjMissingAllow," _
                                                            & "blnBRProjSalesMatrix = @SQblnBRProjSalesMatrix," _
                                                            & "blnBRProjPurchMatrix = @SQblnBRProjPurchMatrix," _
                                                            & "blnBRProjCombinedMatrix = @SQblnBRProjCombinedMatrix," _
                                                            & "blnBRProjActvsBudget = @SQblnBRProjActvsBudget," _
                                                            & "blnBRAdmin = @SQblnBRAdmin," _
                                                            & "blnBRAdminHistory = @SQblnBRAdminHistory," _
                                                            & "blnSMSRLog = @SQblnSMSRLog," _
                                                            & "blnGLJournalReports = @SQblnGLJournalReports," _
                                                            & "blnGLTransactionReports = @SQblnGLTransactionReports," _
                                                            & "blnAPPaymentsReports = @SQblnAPPaymentsReports," _
                                                            & "blnAPTransactionsReports = @SQblnAPTransactionsReports," _
                                                            & "blnARReceiptsReports = @SQblnARReceiptsReports," _
                                                            & "blnARTransactionsReports = @SQblnARTransactionsReports," _
                                                            & "blnISalesReports = @SQblnISalesReports," _
                                                            & "blnITransactionsReports = @SQblnITransactionsReports, " _
                                                            & "blnSMSR = @SQblnSMSR, " _
                                                            & "blnFHQCanApprove = @SQblnFHQCanApprove, " _
                                                            & "blnFHQCreatePurchaseOrder = @SQblnFHQCreatePurchaseOrder, " _
                                                            & "blnARViewMarginPercentage = @SQblnARViewMarginPercentage, " _
                                                            & "blnAPPendingPayApprovals = @SQblnAPPendingPayApprovals, " _
                                                            & "blnGLLRTranCashBook = @SQblnGLLRTranCashBook, " _
                                                            & "blnAPPRTranVendAccrual = @SQblnAPPRTranVendAccrual, " _
                                                            & "blnIRListsItemWhereUsed = @SQblnIRListsItemWhereUsed, " _
                                                            & "blnIRTranBillOfMaterials = @SQblnIRTranBillOfMaterials, " _
                                                            & "blnAPBulkRFQ = @SQblnAPBulkRFQ, " _
                                                            & "blnInvProdSchedule = @SQblnInvProdSchedule, " _
                                                            & "blnIRListsProductionSchedule = @SQblnIRListsProductionSchedule, " _
                                                            & "blnAPPRTranBulkRFQ = @SQblnAPPRTranBulkRFQ, " _
                                                            & "blnRecReceiptsReversal = @SQblnRecReceiptsReversal, " _
                                                            & "blnARRRTranSalesSummary = @SQblnARRRTranSalesSummary, " _
                                                            & "blnDashMain = @SQblnDashMain, " _
                                                            & "blnDashAR = @SQblnDashAR, " _
                                                            & "blnARChangeCustOnSO = @SQblnARChangeCustOnSO, " _
                                                            & "blnARChangeCustOnSQ = @SQblnARChangeCustOnSQ, " _
                                                            & "blnAPOrdersRemove = @SQblnAPOrdersRemove, " _
                                                            & "blnAPReqRemove = @SQblnAPReqRemove, " _
                                                            & "blnAROrdersRemove = @SQblnAROrdersRemove, " _
                                                            & "blnARQuotesRemove = @SQblnARQuotesRemove, " _
                                                            & "blnARCreditRequestsRemove = @SQblnARCreditRequestsRemove, " _
                                                            & "blnAPBlockTax = @SQblnAPBlockTax, " _
                                                            & "blnARBlockTax = @SQblnARBlockTax, " _
                                                            & "blnAPBulkRFQRemove = @SQblnAPBulkRFQRemove, " _
                                                            & "blnARQuSysRemove = @SQblnARQuSysRemove, " _
                                                            & "blnWHStPickRemove = @SQblnWHStPickRemove, " _
                                                            & "blnWHRecRemove = @SQblnWHRecRemove, " _
                                                            & "blnWHShpRemove = @SQblnWHShpRemove, " _
                                                            & "blnWHContRemove = @SQblnWHContRemove, " _
                                                            & "blnARMatrixType = @SQblnARMatrixType, " _
                                                            & "blnARMatrixTypeEdit = @SQblnARMatrixTypeEdit, " _
                                                            & "blnARMatrixTypeRemove = @SQblnARMatrixTypeRemove, " _
                                                            & "blnIRTranInvEfficiency = @SQblnIRTranInvEfficiency, " _
                                                            & "blnInvLotNumExpiryDates = @SQblnInvLotNumExpiryDates, " _
                                                            & "blnARRRTranMatrixTypeChangeLog = @SQblnARRRTranMatrixTypeChangeLog, " _
                                                            & "blnInvBulkLabelPrinting = @SQblnInvBulkLabelPrinting, " _
                                                            & "bitInvVoucher = @SQbitInvVoucher, " _
                                                            & "blnInvShowItemCost = @SQblnInvShowItemCost, " _
                                                            & "bitInvWebstoreSync = @SQbitInvWebstoreSync, " _
                                                            & "strSalesName = @SQstrSalesName, " _
                                                            & "intARDept = @SQintARDept, " _
                                                            & "intAPDept = @SQintAPDept, " _
                                                            & "bitARVoucerReprint = @SQbitARVoucerReprint, " _
                                                            & "blnARChangeDocInfo = @SQblnARChangeDocInfo, " _
                                                            & "blnAPChangeDocInfo = @SQblnAPChangeDocInfo, " _
                                                            & "blnFADepreciateAsset = @SQblnFADepreciateAsset, " _
                                                            & "blnFAAssets = @SQblnFAAssets, " _
                                                            & "blnFAAssetTypes = @SQblnFAAssetTypes, " _
                                                            & "blnFADepreciationMethods = @SQblnFADepreciationMethods, " _
                                                            & "blnFACostTypes = @SQblnFACostTypes, " _
                                                            & "blnFADisposalMethods = @SQblnFADisposalMethods, " _
                                                            & "blnFAR = @SQblnFAR, " _
                                                            & "blnFARSummary = @SQblnFARSummary, " _
                                                            & "blnFARAssetListing = @SQblnFARAssetListing, " _
                                                            & "blnFARDisposals = @SQblnFARDisposals, " _
                                                            & "blnFARDepreciationListing = @SQblnFARDepreciationListing, " _
                                                            & "blnFARAssetPurchases = @SQblnFARAssetPurchases, " _
                                                            & "blnFARAssetEfficiency = @SQblnFARAssetEfficiency, " _
                                                            & "blnInvDimensions = @SQblnInvDimensions, " _
                                                            & "blnInvValueBasedPrice = @SQblnInvValueBasedPrice, " _
                                                            & "blnInvValueBasedPriceEdit = @SQblnInvValueBasedPriceEdit, " _
                                                            & "blnInvValueBasedPriceRemove = @SQblnInvValueBasedPriceRemove, " _
                                                            & "blnFARTran = @SQblnFARTran, " _
                                                            & "blnFARLists = @SQblnFARLists, " _
                                                            & "blnARSOAdjAllowed = @SQblnARSOAdjAllowed, " _
                                                            & "blnARSQAdjAllowed = @SQblnARSQAdjAllowed, " _
                                                            & "blnARFHQAdjAllowed = @SQblnARFHQAdjAllowed, " _
                                                            & "blnARCNAdjAllowed = @SQblnARCNAdjAllowed, " _
                                                            & "blnARCRAdjAllowed = @SQblnARCRAdjAllowed, " _
                                                            & "blnARCreditNotes = @SQblnARCreditNotes, " _
                                                            & "blnARChangeDept = @SQblnARChangeDept, " _
                                                            & "blnAPInvoiceAdjAllowed = @SQblnAPInvoiceAdjAllowed, " _
                                                            & "blnAPPOAdjAllowed = @SQblnAPPOAdjAllowed, " _
                                                            & "blnAPPRAdjAllowed = @SQblnAPPRAdjAllowed, " _
                                                            & "blnARChangeCenter = @SQblnARChangeCenter, " _
                                                            & "bitPOSEnableEditDiscount = @SQbitPOSEnableEditDiscount, " _
                                                            & "blnPOSOrders = @SQblnPOSOrders, " _
                                                            & "blnPOSQuotes = @SQblnPOSQuotes, " _
                                                            & "blnPOSConvertOrders = @SQblnPOSConvertOrders, " _
                                                            & "blnPOSConvertQuotes = @SQblnPOSConvertQuotes, " _
                                                            & "blnPOSAuthPayByAccount = @SQblnPOSAuthPayByAccount, " _
                                                            & "blnPOSAuthoriseRefunds = @SQblnPOSAuthoriseRefunds, " _
                                                            & "blnARCreditBlockSI = @SQblnARCreditBlockSI, " _
                                                            & "blnARCreditBlockSO = @SQblnARCreditBlockSO, " _
                                                            & "blnARDeliveryAdvice = @SQblnARDeliveryAdvice, " _
                                                            & "blnARDeliveryAdviceRemove = @SQblnARDeliveryAdviceRemove, " _
                                                            & "blnInvCanChangeSellingPrice = @SQblnInvCanChangeSellingPrice, " _
                                                            & "blnARSalesPersonChangeApproval = @SQblnARSalesPersonChangeApproval, " _
                                                            & "blnIRFinInvCostAnalysis = @SQblnIRFinInvCostAnalysis, " _
                                                            & "blnMFWorkOrders = @SQblnMFWorkOrders, " _
                                                            & "blnMFJobs = @SQblnMFJobs, " _
                                                            & "blnMFJobAdjustApproval = @SQblnMFJobAdjustApproval, " _
                                                            & "blnMFProductionSchedule = @SQblnMFProductionSchedule, " _
                                                            & "blnMFPostWIP = @SQblnMFPostWIP, " _
                                                            & "blnMFBillOfMaterial = @SQblnMFBillOfMaterial, " _
                                                            & "blnMFBOMAdjustApproval = @SQblnMFBOMAdjustApproval, " _
                                                            & "blnMFWorkCentres = @SQblnMFWorkCentres, " _
                                                            & "blnMFLabour = @SQblnMFLabour, " _
                                                            & "blnMFMachinery = @SQblnMFMachinery, " _
                                                            & "blnMFTransferJobs = @SQblnMFTransferJobs, " _
                                                            & "blnMFR = @SQblnMFR, " _
                                                            & "blnMFRTran = @SQblnMFRTran, " _
                                                            & "blnMFRWorkInProgress = @SQblnMFRWorkInProgress, " _
                                                            & "blnMFRProdVariance = @SQblnMFRProdVariance, " _
                                                            & "blnMFRManVariance = @SQblnMFRManVariance, " _
                                                            & "blnMFRLists = @SQblnMFRLists, " _
                                                            & "blnMFRBillOfMaterial = @SQblnMFRBillOfMaterial, " _
                                                            & "blnMFRResource = @SQblnMFRResource, " _
                                                            & "blnMFRItemWhereUsed = @SQblnMFRItemWhereUsed, " _
                                                            & "blnMFRSerialLotOutOfSeq = @SQblnMFRSerialLotOutOfSeq, " _
                                                            & "blnMFRMRP = @SQblnMFRMRP, " _
                                                            & "blnInvWorkOrder = @SQblnInvWorkOrder, " _
                                                            & "blnInvIntReq = @SQblnInvIntReq, " _
                                                            & "blnInvIssReq = @SQblnInvIssReq, " _
                                                            & "blnARRRTranCustAccrual = @SQblnARRRTranCustAccrual, " _
                                                            & "blnARRRFinOrderStatement = @SQblnARRRFinOrderStatement, " _
                                                            & "blnIRListsInvIntReq = @SQblnIRListsInvIntReq, " _
                                                            & "blnMFCloseJobs = @SQblnMFCloseJobs, " _
                                                            & "blnFAAssetsDisposal = @SQblnFAAssetsDisposal, " _
                                                            & "blnFAAssetsLocations = @SQblnFAAssetsLocations, " _
                                                            & "blnFARAssetRegister = @SQblnFARAssetRegister, " _
                                                            & "blnDashAP = @SQblnDashAP, " _
                                                            & "blnDashInventory = @SQblnDashInventory, " _
                                                            & "blnDashWarehouse = @SQblnDashWarehouse, " _
                                                            & "blnAPSetupPOApprovers = @SQblnPOApprovalsSetup, " _
                                                            & "blnApprovePurchaseOrders = @SQblnApprovePurchaseOrders, " _
                                                            & "blnMFRWCTransfer = @SQblnMFRWCTransfer, " _
                                                            & "blnInvCatMarginApproval = @SQblnInvCatMarginApproval," _
                                                            & "blnMobSa=@SQblnMobSa," _
                                                            & "blnMobSaOrdProcess=@SQblnMobSaOrdProcess," _
                                                            & "blnMobSaGeoTrack=@SQblnMobSaGeoTrack," _
                                                            & "blnMobPhDash=@SQblnMobPhDash," _
                                                            & "blnMobPhDashBankBal=@SQblnMobPhDashBankBal," _
                                                            & "blnMobPhDashSalesItemComp=@SQblnMobPhDashSalesItemComp," _
                                                            & "blnMobPhDashSalesCustCat=@SQblnMobPhDashSalesCustCat," _
                                                            & "blnMobPhDashOutCustCat=@SQblnMobPhDashOutCustCat," _
                                                            & "blnMobPhDashCustVendBal=@SQblnMobPhDashCustVendBal," _
                                                            & "blnMobPhDashInvQty=@SQblnMobPhDashInvQty," _
                                                            & "blnMobPhDashSalesPerf=@SQblnMobPhDashSalesPerf," _
                                                            & "blnMobPhPOApproval=@SQblnMobPhPOApproval," _
                                                            & "blnMobPhDashTimesheet=@SQblnMobPhDashTimesheet," _
                                                            & "blnBRProjClaimStatement = @SQblnBRProjClaimStmnt," _
                                                            & "blnARRRTranCancelSalesDocs = @SQblnARRRTranCancelSalesDocs, " _
                                                            & "blnAREditDeliveryMethod = @SQblnAREditDeliveryMethod, " _
                                                            & "blnInvIsRepackaging = @SQblnInvIsRepackaging, " _
                                                            & "blnIRRepackaging = @SQblnIRRepackaging, " _
                                                            & "blnContractBilling = @SQblnInvContractBilling, " _
                                                            & "blnContractBillingType = @SQblnInvContractBillingType, " _
                                                            & "blnProcessContractBilling = @SQblnInvProcessContractBilling, " _
                                                            & "blnARRRecurringInvoice = @SQblnARRRecurringInvoice, " _
                                                            & "blnARRContractExpiry = @SQblnARRContractExpiry, " _
                                                            & "blnARRContractReconciliation = @SQblnARRContractReconciliation, " _
                                                            & "blnAPReOrders = @SQblnAPReOrders, " _
                                                            & "blnARShipmentsAuditTrail = @SQblnARShipmentsAuditTrail, " _
                                                            & "blnWHDelMethod = @SQblnWHDelMethod, " _
                                                            & "blnDashBusiness = @SQblnDashBusiness, " _
                                                            & "blnIRTranLotNumMovement = @SQblnIRTranLotNumMovement, " _
                                                            & "blnBankManager = @SQblnBankManager, " _
                                                            & "blnAPPRTranInvoiceDocs = @SQblnAPPRTranInvoiceDocs, " _
                                                            & "blnMFRJobStatus = @SQblnMFRJobStatus, " _
                                                            & "blnARSalesOrderEDI = @SQblnARSalesOrderEDI, " _
                                                            & "blnInvWorkCentres = @SQblnInvWorkCentres, " _
                                                            & "blnAPGRVAdjustmentApproval = @SQAPGRVAdjustmentApproval, " _
                                                            & "blnAPReturnSelection = @SQAPReturnSelection, " _
                                                            & "blnAPReturnAdjustmentApproval = @SQAPReturnAdjustmentApproval, " _
                                                            & "blnARDAAdjustmentApproval = @SQARDAAdjustmentApproval, " _
                                                            & "blnMFReverseJobs = @SQMFReverseJobs, " _
                                                            & "blnMFReverseJobEditQty = @SQMFReverseJobEditQty, " _
                                                            & "blnIRFinInvBin = @SQblnIRFinInvBin, " _
                                                            & "blnAPPriceChangeAllowed = @SQblnAPPriceChangeAllowed, " _
                                                            & "blnGLMergeAccounts = @SQblnGLMergeAccounts, " _
                                                            & "blnARConfirmDeliveryAllowed = @SQARConfirmDeliveryAllowed, " _
                                                            & "blnGLContracts = @SQblnGLContracts, " _
                                                            & "blnGLLRContracts = @SQblnGLLRContracts, " _
                                                            & "blnGLLRContractsMonthly = @SQblnGLLRContractsMonthly, " _
                                                            & "blnGLLRContractsIncomeStatement = @SQblnGLLRContractsIncomeStatement," _
                                                            & "blnAPBuyers = @SQblnAPBuyers, " _
                                                            & "blnBRProjResources = @SQblnBRProjResources, " _
                                                            & "blnBRProjFinInfo = @SQblnBRProjFinInfo, " _
                                                            & "blnBRProjChecklist = @SQblnBRProjChecklist, " _
                                                            & "blnBRProjCashFlow = @SQblnBRProjCashFlow, " _
                                                            & "blnBinTransfer = @SQblnBinTransfer, " _
                                                            & "blnAPVenReconTypes = @SQblnAPVenReconTypes, " _
                                                            & "blnAPVenRecon = @SQblnAPVenRecon, " _
                                                            & "blnAPVenReconWorksheet = @SQblnAPVenReconWorksheet, " _
                                                            & "blnARPODManagement = @SQblnARPODManagement, " _
                                                            & "blnInvEmployee = @SQblnInvEmployee, " _
                                                            & "blnAPSetupIRApprovers = @SQblnAPSetupIRApprovers, " _
                                                            & "blnApproveInventoryRequistion = @SQblnApproveInventoryRequistion, " _
                                                            & "blnIBTBranchTransOrder = @SQblnIBTBranchTransOrder, " _
                                                            & "blnIBTBranchTrans = @SQblnIBTBranchTrans, " _
                                                            & "blnIBTBranchTransReceipt = @SQblnIBTBranchTransReceipt, " _
                                                            & "blnIBTGoodInTransitRpt = @SQblnIBTGoodInTransitRpt, " _
                                                            & "blnARSoftBOMConfiguration = @SQblnARSoftBOMConfiguration, " _
                                                            & "blnIRFinInvPurchaseTargets = @SQblnIRFinInvPurchaseTargets, " _
                                                            & "blnAPPRBudOnPRApproval = @SQblnAPPRBudOnPRApproval, " _
                                                            & "blnAPBudgetAnalysis = @SQblnAPBudgetAnalysis, " _
                                                            & "blnMFBlockDesc = @SQblnMFBlockDesc, " _
                                                            & "blnMFBOMItemCostsOnReport = @SQblnMFBOMItemCostsOnReport " _
                                                            & "WHERE strUserName = @SQstrUserName", cn, trnSave)

                'SQL Parameters Starts Here
                cmdSave.Parameters.AddWithValue("@SQstrName", User.Name)  'Name
                ' AddWithValue takes the SQL type from the .NET value: strings go as nvarchar and
                ' Booleans as bit. A property that returns Nothing leaves the parameter without a
                ' value, and SqlClient then reports it as not supplied. Text fields must therefore
                ' return a string, even an empty one, and SQL NULL has to be passed as
                ' DBNull.Value, as the sales person and department fields do further down.
                cmdSave.Parameters.AddWithValue("@SQstrCellNumber", User.CellNumber)  'Cell Number
                ' Email goes in unchanged, with no format or length check in this method. Text
                ' longer than the strEmail column allows can make the UPDATE fail, and then the
                ' whole save rolls back.
                cmdSave.Parameters.AddWithValue("@SQstrEmail", User.Email)  'EMail
                ' The value from ReadHashedPassword is written exactly as returned. This method
                ' does no hashing of its own.
                cmdSave.Parameters.AddWithValue("@SQstrPassword", User.ReadHashedPassword)  'Password
                ' From here on almost every value is a Boolean access flag, stored in the bln or
                ' bit column named in the SET clause.
                cmdSave.Parameters.AddWithValue("@SQblnIsAdmin", User.IsAdmin)  'IsAdmin
                ' The UPDATE writes blnIsLockedOut on every save, so the object's current value
                ' replaces whatever the row held, whether that was True or False.
                cmdSave.Parameters.AddWithValue("@SQblnIsLockedOut", User.IsLockedOut)  'IsLocked
                ' IsMustChange fills blnMustChange. Like every other flag it is written even when
                ' unchanged, because the statement sets all its columns in one pass.
                cmdSave.Parameters.AddWithValue("@SQblnMustChange", User.IsMustChange)  'Must Change
                ' CompanySetup fills blnCompany. From here on the property, placeholder and column
                ' names often differ, so trace a column through its placeholder rather than
                ' through the property name.
                cmdSave.Parameters.AddWithValue("@SQblnCompany", User.CompanySetup)  'Company Setup
                ' CoFileHandling fills blnCoFileHandle, a column separate from blnFiles further
                ' down.
                cmdSave.Parameters.AddWithValue("@SQblnCoFileHandle", User.CoFileHandling)  'Co.Files Handling
                ' GLAccounts fills blnGL. The GL report flags further down, GLLR, GLCR and their
                ' children, are separate columns and are saved independently of this one.
                cmdSave.Parameters.AddWithValue("@SQblnGL", User.GLAccounts)  'GL Accounts List Access
                ' APVendors fills blnPayables.
                cmdSave.Parameters.AddWithValue("@SQblnPayables", User.APVendors)  'Payable Vendors List Access
                ' APPayments fills blnPayPayments; the payments reports right is the separate
                ' blnAPPaymentsReports column.
                cmdSave.Parameters.AddWithValue("@SQblnPayPayments", User.APPayments)  'Payable Payments Template Access
                ' ARCustomers fills blnReceivables.
                cmdSave.Parameters.AddWithValue("@SQblnReceivables", User.ARCustomers)  'Receivable Customers List Access
                ' ARReceipts fills blnRecReceipts. The reversal right, ARReceiptsReversal, is its
                ' own column and is bound later through @SQblnRecReceiptsReversal.
                cmdSave.Parameters.AddWithValue("@SQblnRecReceipts", User.ARReceipts)  'Receivable Cash Up Access
                ' InvItems fills blnInventory.
                cmdSave.Parameters.AddWithValue("@SQblnInventory", User.InvItems)  'Inventory Items List Access
                ' InvAdjustments fills blnInvAdjust. The adjustments list report,
                ' IRListsAdjustments, is a different column.
                cmdSave.Parameters.AddWithValue("@SQblnInvAdjust", User.InvAdjustments)  'Inventory adjustments list access
                ' InvCount fills blnInvCount. Counting by PDT is the separate column blnInvPDT,
                ' filled from InvCountPDT.
                cmdSave.Parameters.AddWithValue("@SQblnInvCount", User.InvCount)  'Inventory Count Import Access
                ' SMSMessages fills blnSMS. Each other SMS right (reminders, marketing,
                ' collection, credits, bulk, reports, log) has its own column and is saved as
                ' given, whatever this one holds.
                cmdSave.Parameters.AddWithValue("@SQblnSMS", User.SMSMessages)  'SMS Messages Access
                ' BusManager fills blnBusMgr, which is separate from blnBankManager bound near the
                ' end.
                cmdSave.Parameters.AddWithValue("@SQblnBusMgr", User.BusManager)  'Business Manager Access
                ' POSDrawers fills blnPOS.
                cmdSave.Parameters.AddWithValue("@SQblnPOS", User.POSDrawers)  'POS Cash Drawers List Access
                ' Centers fills blnProjects.
                cmdSave.Parameters.AddWithValue("@SQblnProjects", User.Centers)  'Profit Centres List Access
                ' Cashbook fills blnCashBook. The cash book ledger report right is the separate
                ' GLLRTranCashBook flag.
                cmdSave.Parameters.AddWithValue("@SQblnCashBook", User.Cashbook)  'Cashbook Access
                ' SMSReminders fills blnReminders.
                cmdSave.Parameters.AddWithValue("@SQblnReminders", User.SMSReminders)  'SMS Reminders Access
                ' SMSMarketing fills blnMarketing.
                cmdSave.Parameters.AddWithValue("@SQblnMarketing", User.SMSMarketing)  'SMS Marketing Access
                ' SMSCollection fills blnCollection, which is not the same column as the
                ' collection letters flag blnCLetters.
                cmdSave.Parameters.AddWithValue("@SQblnCollection", User.SMSCollection)  'SMS Collection Access
                ' POSCashier fills blnPOSCash. This column is distinct from blnPOS, which is
                ' filled from POSDrawers above.
                cmdSave.Parameters.AddWithValue("@SQblnPOSCash", User.POSCashier)  'POS Cashier Access
                ' CompanyAdmin fills blnCoAdmin. It is separate from blnIsAdmin, and the two are
                ' saved independently of each other.
                cmdSave.Parameters.AddWithValue("@SQblnCoAdmin", User.CompanyAdmin)  'Company Administration Access
                ' MainSummary fills blnMainSum.
                cmdSave.Parameters.AddWithValue("@SQblnMainSum", User.MainSummary)  'Main Summary Access
                ' GLAcctSets fills blnAcctSets. The account sets list report is the separate
                ' GLLRListsAccountSets flag.
                cmdSave.Parameters.AddWithValue("@SQblnAcctSets", User.GLAcctSets)  'Account Sets Access
                ' GLJourEnt fills blnJournal. The journal reports right is the separate
                ' blnGLJournalReports column.
                cmdSave.Parameters.AddWithValue("@SQblnJournal", User.GLJourEnt)  'Journal Entries Access
                ' GLBankTrans fills blnBankTrans.
                cmdSave.Parameters.AddWithValue("@SQblnBankTrans", User.GLBankTrans)  'Bank Statement Transactions Access
                ' GLRecon fills blnBankRecon.
                cmdSave.Parameters.AddWithValue("@SQblnBankRecon", User.GLRecon)  'Bank Statement Reconciliation Access
                ' APPurchaseInvoices fills blnAPPurch.
                cmdSave.Parameters.AddWithValue("@SQblnAPPurch", User.APPurchaseInvoices)  'Payable Purchase Invoices Access
                ' APPayTaxes fills blnAPTax. The AP tax block flag, APBlockTax, is another column
                ' bound further down.
                cmdSave.Parameters.AddWithValue("@SQblnAPTax", User.APPayTaxes)  'Payment Tax Authority
                ' ARCreditControl fills blnARCredit. The credit block flags for invoices and
                ' orders are separate columns, blnARCreditBlockSI and blnARCreditBlockSO.
                cmdSave.Parameters.AddWithValue("@SQblnARCredit", User.ARCreditControl)  'receivable credit controlacces
                ' ARSalesInvoices fills blnARSales.
                cmdSave.Parameters.AddWithValue("@SQblnARSales", User.ARSalesInvoices)  'Receivable Sales Invoices Access
                ' ARBatches fills blnARBatch. Its payables counterpart goes through @SQAPBatch,
                ' which lacks the bln prefix.
                cmdSave.Parameters.AddWithValue("@SQblnARBatch", User.ARBatches)  'Receivable Sales Invoices Batch Access
                ' InvPricelists fills blnInvPricelists. Sending pricelists to customers is the
                ' separate blnARSendPricelists column.
                cmdSave.Parameters.AddWithValue("@SQblnInvPricelists", User.InvPricelists)  'Inventory Pricelists Access
                ' InvLocations fills blnInvLoc. The user's default location text is a different
                ' field, strLocName, bound from DefaultInvLocation.
                cmdSave.Parameters.AddWithValue("@SQblnInvLoc", User.InvLocations)  'Inventory Locations Access
                ' InvCategories fills blnInvCats.
                cmdSave.Parameters.AddWithValue("@SQblnInvCats", User.InvCategories)  'Inventory Categories Access
                ' InvAssembly fills blnInvAssbly, with the column's shortened spelling kept in the
                ' placeholder.
                cmdSave.Parameters.AddWithValue("@SQblnInvAssbly", User.InvAssembly)  'inventory assembly
                ' InvTransfer fills blnInvTrans. Bin transfers and branch transfers each have
                ' their own columns, bound elsewhere in this list.
                cmdSave.Parameters.AddWithValue("@SQblnInvTrans", User.InvTransfer)  'Inventory Transfer Access
                ' Added out of SET-clause order; it still binds to blnBinTransfer because binding
                ' is by name.
                cmdSave.Parameters.AddWithValue("@SQblnBinTransfer", User.BinTransfer)
                ' SMSCredits fills blnSMSCredits.
                cmdSave.Parameters.AddWithValue("@SQblnSMSCredits", User.SMSCredits)  'SMS Credits Access
                ' POSDrop fills blnPOSDrop.
                cmdSave.Parameters.AddWithValue("@SQblnPOSDrop", User.POSDrop)  'POS Drops Access
                ' SMSBulk fills blnBulkSMS, where the two words appear in the opposite order.
                cmdSave.Parameters.AddWithValue("@SQblnBulkSMS", User.SMSBulk)  'Bulk SMS Access
                ' GLJournalCodes fills blnGLExpense.
                cmdSave.Parameters.AddWithValue("@SQblnGLExpense", User.GLJournalCodes)
                ' GLDepositSlips fills blnDeposits.
                cmdSave.Parameters.AddWithValue("@SQblnDeposits", User.GLDepositSlips)
                ' InvCountPDT fills blnInvPDT.
                cmdSave.Parameters.AddWithValue("@SQblnInvPDT", User.InvCountPDT)
                ' ARSalesPersons fills blnARPersons. The sales person list report is a separate
                ' flag, blnARRRListsSalesPersons.
                cmdSave.Parameters.AddWithValue("@SQblnARPersons", User.ARSalesPersons)
                ' This placeholder has no bln prefix, matching blnAPBatch = @SQAPBatch in the SET
                ' clause.
                cmdSave.Parameters.AddWithValue("@SQAPBatch", User.APBatches)  'Payable Batch Access
                ' APBrowser fills blnAPBrowser. The AR, inventory and warehouse shipment browsers
                ' are separate columns.
                cmdSave.Parameters.AddWithValue("@SQblnAPBrowser", User.APBrowser)
                ' ARBrowser fills blnARBrowser.
                cmdSave.Parameters.AddWithValue("@SQblnARBrowser", User.ARBrowser)
                ' Templates fills blnTemplates.
                cmdSave.Parameters.AddWithValue("@SQblnTemplates", User.Templates)
                ' Used only in the WHERE clause, so the user name is the key and is never changed
                ' here. If UserName differs from the stored name, the UPDATE finds no row. The
                ' delete and insert below would still run under the new name.
                cmdSave.Parameters.AddWithValue("@SQstrUserName", User.UserName)
                ' AREmail fills blnAREmail.
                cmdSave.Parameters.AddWithValue("@SQblnAREmail", User.AREmail)  'Receivables Send Invoices Email Access
                ' APReceiving fills blnWHRec.
                cmdSave.Parameters.AddWithValue("@SQblnWHRec", User.APReceiving)
                ' WHPickTickets fills blnWHPick. Printing pick tickets is the separate column
                ' blnWHBatch, bound next.
                cmdSave.Parameters.AddWithValue("@SQblnWHPick", User.WHPickTickets)
                ' WHPrintPickTickets fills blnWHBatch.
                cmdSave.Parameters.AddWithValue("@SQblnWHBatch", User.WHPrintPickTickets)
                ' Files fills blnFiles. It is independent of blnCoFileHandle above.
                cmdSave.Parameters.AddWithValue("@SQblnFiles", User.Files)
                ' DefaultInvLocation is the only free-text field besides name, cell number, e-mail
                ' and password. It goes through unchanged, so an empty string is stored as an
                ' empty string, not NULL.
                cmdSave.Parameters.AddWithValue("@SQstrLocName", User.DefaultInvLocation)
                ' ARCycle fills blnCycle.
                cmdSave.Parameters.AddWithValue("@SQblnCycle", User.ARCycle)
                ' ARInterest fills blnInterest.
                cmdSave.Parameters.AddWithValue("@SQblnInterest", User.ARInterest)
                ' APPurchaseOrders fills blnAPOrders. The matching remove right,
                ' blnAPOrdersRemove, is saved separately from APPurchaseOrdersRemove.
                cmdSave.Parameters.AddWithValue("@SQblnAPOrders", User.APPurchaseOrders)
                ' APPurchaseRequisitions fills blnAPReq. Its remove right is blnAPReqRemove, bound
                ' further down.
                cmdSave.Parameters.AddWithValue("@SQblnAPReq", User.APPurchaseRequisitions)
                ' ARSalesOrders fills blnAROrders. Its remove right is blnAROrdersRemove.
                cmdSave.Parameters.AddWithValue("@SQblnAROrders", User.ARSalesOrders)
                ' ARSalesQuotes fills blnARQuotes. Its remove right is blnARQuotesRemove.
                cmdSave.Parameters.AddWithValue("@SQblnARQuotes", User.ARSalesQuotes)
                ' ARSalesQuSystem fills blnARQuSys. Its remove right is blnARQuSysRemove.
                cmdSave.Parameters.AddWithValue("@SQblnARQuSys", User.ARSalesQuSystem)
                ' WHStockPick fills blnWHStPick. Its remove right is blnWHStPickRemove.
                cmdSave.Parameters.AddWithValue("@SQblnWHStPick", User.WHStockPick)
                ' InvBrowser fills blnInvBrowser.
                cmdSave.Parameters.AddWithValue("@SQblnInvBrowser", User.InvBrowser)
                ' WHShipments fills blnWHShp. Its remove right is blnWHShpRemove.
                cmdSave.Parameters.AddWithValue("@SQblnWHShp", User.WHShipments)
                ' WHPrintPackSlips fills blnWHPrPack.
                cmdSave.Parameters.AddWithValue("@SQblnWHPrPack", User.WHPrintPackSlips)
                ' WHContainers fills blnWHCont. Its remove right is blnWHContRemove.
                cmdSave.Parameters.AddWithValue("@SQblnWHCont", User.WHContainers)
                ' WHPrintManifests fills blnWHMani.
                cmdSave.Parameters.AddWithValue("@SQblnWHMani", User.WHPrintManifests)
                ' WHShipmentBrowser fills blnWHShBrow.
                cmdSave.Parameters.AddWithValue("@SQblnWHShBrow", User.WHShipmentBrowser)
                ' Placeholder without the bln prefix, matching blnJobCost = @SQJobCost.
                cmdSave.Parameters.AddWithValue("@SQJobCost", User.JobCost)
                ' GLDepartments fills blnDept through @SQGLDept.
                cmdSave.Parameters.AddWithValue("@SQGLDept", User.GLDepartments)
                ' SubLedger fills blnSubLedger.
                cmdSave.Parameters.AddWithValue("@SQblnSubLedger", User.SubLedger)
                ' ARCollectionLetters fills blnCLetters.
                cmdSave.Parameters.AddWithValue("@SQblnCLetters", User.ARCollectionLetters)
                ' Top20Items fills blnTop20.
                cmdSave.Parameters.AddWithValue("@SQblnTop20", User.Top20Items)
                ' TransactionTabs fills blnTransTab.
                cmdSave.Parameters.AddWithValue("@SQblnTransTab", User.TransactionTabs)
                ' GLRecPayJournal fills blnRecPayJournal, with no GL prefix on the column.
                cmdSave.Parameters.AddWithValue("@SQblnRecPayJournal", User.GLRecPayJournal)
                ' ARCategories fills blnARCats. The payables side, APCategories, fills blnAPCats a
                ' little further down.
                cmdSave.Parameters.AddWithValue("@SQblnARCats", User.ARCategories)
                ' InvDiscMatrix fills blnInvDiscMatrix.
                cmdSave.Parameters.AddWithValue("@SQblnInvDiscMatrix", User.InvDiscMatrix)
                ' The AR block flags for descriptions, units and discounts each go to their own
                ' column. The AR tax block flag joins them later through @SQblnARBlockTax.
                cmdSave.Parameters.AddWithValue("@SQblnARBlockDesc", User.ARBlockDescriptions)
                ' ARBlockUnits fills blnARBlockUnit, which is singular in the column name.
                cmdSave.Parameters.AddWithValue("@SQblnARBlockUnit", User.ARBlockUnits)
                ' ARBlockDiscounts fills blnARBlockDiscount.
                cmdSave.Parameters.AddWithValue("@SQblnARBlockDiscount", User.ARBlockDiscounts)
                ' The AP block flags mirror the AR ones column for column, and each is read from
                ' its own AP property.
                cmdSave.Parameters.AddWithValue("@SQblnAPBlockDesc", User.APBlockDescriptions)
                ' APBlockUnits fills blnAPBlockUnit.
                cmdSave.Parameters.AddWithValue("@SQblnAPBlockUnit", User.APBlockUnits)
                ' APBlockDiscounts fills blnAPBlockDiscount.
                cmdSave.Parameters.AddWithValue("@SQblnAPBlockDiscount", User.APBlockDiscounts)
                ' Bound here, but its column blnAPBuyers sits near the end of the SET clause.
                cmdSave.Parameters.AddWithValue("@SQblnAPBuyers", User.APBuyers)
                ' WHDelDriver fills blnWHDelDriver. The vehicle and route flags follow, and the
                ' delivery method flag, WHDelMethod, is bound much later.
                cmdSave.Parameters.AddWithValue("@SQblnWHDelDriver", User.WHDelDriver)
                ' WHDelVehicle fills blnWHDelVehicle.
                cmdSave.Parameters.AddWithValue("@SQblnWHDelVehicle", User.WHDelVehicle)
                ' WHDelRoute fills blnWHDelRoute.
                cmdSave.Parameters.AddWithValue("@SQblnWHDelRoute", User.WHDelRoute)
                ' ARSalesCreditRequests fills blnARCreditRequests. Its remove right is
                ' blnARCreditRequestsRemove.
                cmdSave.Parameters.AddWithValue("@SQblnARCreditRequests", User.ARSalesCreditRequests)
                ' BITab fills blnBITab. The six cube and view flags that follow are separate
                ' columns, and nothing here requires the tab flag for them to be stored True.
                cmdSave.Parameters.AddWithValue("@SQblnBITab", User.BITab)
                ' Cube add, edit and delete are three independent columns, so any combination of
                ' them can be saved.
                cmdSave.Parameters.AddWithValue("@SQblnBICubeAdd", User.BICubeAdd)
                cmdSave.Parameters.AddWithValue("@SQblnBICubeEdit", User.BICubeEdit)
                cmdSave.Parameters.AddWithValue("@SQblnBICubeDelete", User.BICubeDelete)
                ' The view flags follow the same add, edit and delete pattern as the cube flags,
                ' each in its own column.
                cmdSave.Parameters.AddWithValue("@SQblnBIViewAdd", User.BIViewAdd)
                cmdSave.Parameters.AddWithValue("@SQblnBIViewEdit", User.BIViewEdit)
                cmdSave.Parameters.AddWithValue("@SQblnBIViewDelete", User.BIViewDelete)
                ' ARSendPricelists fills blnARSendPricelists.
                cmdSave.Parameters.AddWithValue("@SQblnARSendPricelists", User.ARSendPricelists)
                ' InvNumConv fills blnInvNumConv.
                cmdSave.Parameters.AddWithValue("@SQblnInvNumConv", User.InvNumConv)
                ' InvSerialTypes fills blnInvSerialTypes. The serialised item tracking report is
                ' the separate IRTranSerializedItemTracking flag.
                cmdSave.Parameters.AddWithValue("@SQblnInvSerialTypes", User.InvSerialTypes)
                ' APCategories fills blnAPCats.
                cmdSave.Parameters.AddWithValue("@SQblnAPCats", User.APCategories)
                ' ARPrintPreview fills blnARPrintPreview.
                cmdSave.Parameters.AddWithValue("@SQblnARPrintPreview", User.ARPrintPreview)
                ' ARCNChangesAllowed fills blnARCNChangesAllowed. The credit note adjustment
                ' right, ARCNAdjAllowed, is a different column bound later.
                cmdSave.Parameters.AddWithValue("@SQblnARCNChangesAllowed", User.ARCNChangesAllowed)
                ' ARPriceChangeAllowed fills blnARPriceChangeAllowed. Its payables counterpart,
                ' APPriceChangeAllowed, is bound much later.
                cmdSave.Parameters.AddWithValue("@SQblnARPriceChangeAllowed", User.ARPriceChangeAllowed)
                ' APDNChangesAllowed fills blnAPDNChangesAllowed.
                cmdSave.Parameters.AddWithValue("@SQblnAPDNChangesAllowed", User.APDNChangesAllowed)
                ' ARInvoiceAdjAllowed fills blnARInvoiceAdjAllowed. The AP counterpart goes
                ' through @SQblnAPInvoiceAdjAllowed further down.
                cmdSave.Parameters.AddWithValue("@SQblnARInvoiceAdjAllowed", User.ARInvoiceAdjAllowed)
                ' ARAllowCreditNotesAndRequestItems fills the column of the same name behind the
                ' bln prefix.
                cmdSave.Parameters.AddWithValue("@SQblnARAllowCreditNotesAndRequestItems", User.ARAllowCreditNotesAndRequestItems)
                ' APPaymentApprovals fills blnAPPaymentApprovals. This is a different column from
                ' blnAPPendingPayApprovals, which is bound later from APPRPendingPayments.
                cmdSave.Parameters.AddWithValue("@SQblnAPPaymentApprovals", User.APPaymentApprovals)
                ' InvForecasting fills blnInvForecasting.
                cmdSave.Parameters.AddWithValue("@SQblnInvForecasting", User.InvForecasting)
                ' InvBarcodeLoader fills blnInvBarcode, without the Loader suffix in the column.
                cmdSave.Parameters.AddWithValue("@SQblnInvBarcode", User.InvBarcodeLoader)
                ' InvCostUpdater fills blnInvItemCostUpdater, which has an extra Item in the
                ' column name.
                cmdSave.Parameters.AddWithValue("@SQblnInvItemCostUpdater", User.InvCostUpdater)
                ' InvItemRenaming fills blnInvItemRenaming.
                cmdSave.Parameters.AddWithValue("@SQblnInvItemRenaming", User.InvItemRenaming)
                ' APECOMSettings fills blnAPECOMSettings.
                cmdSave.Parameters.AddWithValue("@SQblnAPECOMSettings", User.APECOMSettings)
                ' APShowStatsOnDocs fills blnAPShowStatsOnDocs. The AR flag on the next line is
                ' saved independently.
                cmdSave.Parameters.AddWithValue("@SQblnAPShowStatsOnDocs", User.APShowStatsOnDocs)
                cmdSave.Parameters.AddWithValue("@SQblnARShowStatsOnDocs", User.ARShowStatsOnDocs)
                ' GLOpenItemAlloc fills blnGLOpenItemAlloc.
                cmdSave.Parameters.AddWithValue("@SQblnGLOpenItemAlloc", User.GLOpenItemAlloc)
                ' GLLR heads a family of GLLR flags by name only. Each child below is its own
                ' column, and this method writes every one as given, so a child may be stored True
                ' while GLLR is False.
                cmdSave.Parameters.AddWithValue("@SQblnGLLR", User.GLLR)
                ' GLLRFin groups the financial statement report flags that follow, from balance
                ' sheets to multi-company. Again, no dependency between parent and child is
                ' enforced here.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFin", User.GLLRFin)
                ' The balance sheet standard and comparative flags are two columns; one can be
                ' granted without the other.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinBalSheetStd", User.GLLRFinBalSheetStd)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinBalSheetComp", User.GLLRFinBalSheetComp)
                ' The five income statement flags, standard, comparative, multi, GP and mini, each
                ' have their own column.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinIncomeStd", User.GLLRFinIncomeStd)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinIncomeComp", User.GLLRFinIncomeComp)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinIncomeMulti", User.GLLRFinIncomeMulti)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinIncomeGP", User.GLLRFinIncomeGP)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinIncomeMini", User.GLLRFinIncomeMini)
                ' GLLRFinTrialBal fills blnGLLRFinTrialBal. It is separate from the department
                ' trial balance flag GLLRDeptTrialBal.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinTrialBal", User.GLLRFinTrialBal)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinPerMovement", User.GLLRFinPerMovement)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRFinMultiCompany", User.GLLRFinMultiCompany)
                ' GLLRTran starts the transaction report flags: ledger, entry type, tax and
                ' document transactions. The cash book flag, GLLRTranCashBook, is bound much
                ' later.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRTran", User.GLLRTran)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRTranLedger", User.GLLRTranLedger)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRTranEntryType", User.GLLRTranEntryType)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRTranTax", User.GLLRTranTax)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRTranDocTran", User.GLLRTranDocTran)
                ' GLLRBudgets and its four children fill the budget report columns. The department
                ' budget amounts flag, GLLRDeptBudgetAmounts, belongs to the department family
                ' instead.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRBudgets", User.GLLRBudgets)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRBudgetsAmounts", User.GLLRBudgetsAmounts)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRBudgetsCompIncome", User.GLLRBudgetsCompIncome)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRBudgetsCompIncomeF", User.GLLRBudgetsCompIncomeF)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRBudgetsCompBalSheet", User.GLLRBudgetsCompBalSheet)
                ' GLLRDept starts the department report flags, seven children that run from
                ' balance sheet to comparative income.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRDept", User.GLLRDept)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRDeptBalSheetStd", User.GLLRDeptBalSheetStd)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRDeptIncomeStd", User.GLLRDeptIncomeStd)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRDeptIncomeComp", User.GLLRDeptIncomeComp)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRDeptTrialBal", User.GLLRDeptTrialBal)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRDeptLedger", User.GLLRDeptLedger)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRDeptBudgetAmounts", User.GLLRDeptBudgetAmounts)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRDeptCompIncome", User.GLLRDeptCompIncome)
                ' GLLRLists and its three children cover the account, account set and journal code
                ' lists.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRLists", User.GLLRLists)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRListsAccounts", User.GLLRListsAccounts)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRListsAccountSets", User.GLLRListsAccountSets)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRListsJournalCodes", User.GLLRListsJournalCodes)
                ' GLCR starts a second GL report family with its own finance, transaction, budget
                ' and list children. These are stored independently of the GLLR flags above.
                cmdSave.Parameters.AddWithValue("@SQblnGLCR", User.GLCR)
                cmdSave.Parameters.AddWithValue("@SQblnGLCRFin", User.GLCRFin)
                cmdSave.Parameters.AddWithValue("@SQblnGLCRFinIncome", User.GLCRFinIncome)
                cmdSave.Parameters.AddWithValue("@SQblnGLCRFinIncomeMulti", User.GLCRFinIncomeMulti)
                ' GLCRTranAlloc and GLCRTranAllocMissing are two columns, so the missing
                ' allocations report can be granted on its own.
                cmdSave.Parameters.AddWithValue("@SQblnGLCRTran", User.GLCRTran)
                cmdSave.Parameters.AddWithValue("@SQblnGLCRTranAlloc", User.GLCRTranAlloc)
                cmdSave.Parameters.AddWithValue("@SQblnGLCRTranAllocMissing", User.GLCRTranAllocMissing)
                cmdSave.Parameters.AddWithValue("@SQblnGLCRBudget", User.GLCRBudget)
                cmdSave.Parameters.AddWithValue("@SQblnGLCRBudgetCompBudget", User.GLCRBudgetCompBudget)
                cmdSave.Parameters.AddWithValue("@SQblnGLCRLists", User.GLCRLists)
                cmdSave.Parameters.AddWithValue("@SQblnGLCRListsProfitCenters", User.GLCRListsProfitCenters)
                ' APPR heads the payables report flags. The finance, transaction and list
                ' subgroups follow, each child a separate column.
                cmdSave.Parameters.AddWithValue("@SQblnAPPR", User.APPR)
                cmdSave.Parameters.AddWithValue("@SQblnAPPRFin", User.APPRFin)
                cmdSave.Parameters.AddWithValue("@SQblnAPPRFinVendorAged", User.APPRFinVendorAged)
                ' APPRTran starts the payables transaction reports. More of them, such as vendor
                ' accrual, bulk RFQ and invoice docs, are bound at other points in this list.
                cmdSave.Parameters.AddWithValue("@SQblnAPPRTran", User.APPRTran)
                cmdSave.Parameters.AddWithValue("@SQblnAPPRTranVendorPurchases", User.APPRTranVendorPurchases)
                cmdSave.Parameters.AddWithValue("@SQblnAPPRTranPendingPurchaseOrders", User.APPRTranPendingPurchaseOrders)
                cmdSave.Parameters.AddWithValue("@SQblnAPPRTranPendingPurchaseReq", User.APPRTranPendingPurchaseReq)
                cmdSave.Parameters.AddWithValue("@SQblnAPPRTranVendorTran", User.APPRTranVendorTran)
                cmdSave.Parameters.AddWithValue("@SQblnAPETIMSPurchasesTrans", User.APETIMSPurchasesTrans)
                ' APPRTranBulkRFQ fills the report column blnAPPRTranBulkRFQ. It is separate from
                ' the bulk RFQ right blnAPBulkRFQ, which is bound from APPurchaseBulkRFQ.
                cmdSave.Parameters.AddWithValue("@SQblnAPPRTranBulkRFQ", User.APPRTranBulkRFQ)
                ' ARReceiptsReversal fills blnRecReceiptsReversal. The placeholder follows the
                ' column name, not the property name.
                cmdSave.Parameters.AddWithValue("@SQblnRecReceiptsReversal", User.ARReceiptsReversal)
                ' APPRLists and its vendor and contact children fill three list report columns.
                cmdSave.Parameters.AddWithValue("@SQblnAPPRLists", User.APPRLists)
                cmdSave.Parameters.AddWithValue("@SQblnAPPRListsVendors", User.APPRListsVendors)
                cmdSave.Parameters.AddWithValue("@SQblnAPPRListsContacts", User.APPRListsContacts)
                ' ARRR heads the receivables report flags. Its finance, transaction and list
                ' children follow, each written as given.
                cmdSave.Parameters.AddWithValue("@SQblnARRR", User.ARRR)
                ' ARRRFin groups the receivables finance reports, from aged balances to sales
                ' person targets. The order statement flag is bound much later.
                cmdSave.Parameters.AddWithValue("@SQblnARRRFin", User.ARRRFin)
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinCustAged", User.ARRRFinCustAged)
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinCallSheet", User.ARRRFinCallSheet)
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinCustStatements", User.ARRRFinCustStatements)
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinSalesStatements", User.ARRRFinSalesStatements)
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinInvoiceGP", User.ARRRFinInvoiceGP)
                ' ARRRFinCustProfiability fills blnARRRFinCustProfiability. The property,
                ' placeholder and column all share the same spelling, which must stay identical in
                ' all three places.
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinCustProfiability", User.ARRRFinCustProfiability)
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinCustSalesTargets", User.ARRRFinCustSalesTargets)
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinCustSalesTrends", User.ARRRFinCustSalesTrends)
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinSPPerf", User.ARRRFinSPPerf)
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinSPTargets", User.ARRRFinSPTargets)
                ' ARRRTran begins the receivables transaction report flags. Others in this family,
                ' such as sales summary, accrual, cancel and recurring invoices, are bound further
                ' down.
                cmdSave.Parameters.AddWithValue("@SQblnARRRTran", User.ARRRTran)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranCustSales", User.ARRRTranCustSales)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranSPSales", User.ARRRTranSPSales)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranSPMissing", User.ARRRTranSPMissing)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranInvoiceDocs", User.ARRRTranInvoiceDocs)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranCashUp", User.ARRRTranCashUp)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranPendingSalesOrders", User.ARRRTranPendingSalesOrders)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranClosedSalesOrders", User.ARRRTranClosedSalesOrders)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranCredits", User.ARRRTranCredits)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranCustTran", User.ARRRTranCustTran)
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranOpenQuotes", User.ARRRTranOpenQuotes)
                ' ARRRLists and its four children fill the pricelist, customer, sales person and
                ' contact list report columns.
                cmdSave.Parameters.AddWithValue("@SQblnARRRLists", User.ARRRLists)
                cmdSave.Parameters.AddWithValue("@SQblnARRRListsPricelist", User.ARRRListsPricelist)
                cmdSave.Parameters.AddWithValue("@SQblnARRRListsCustomers", User.ARRRListsCustomers)
                cmdSave.Parameters.AddWithValue("@SQblnARRRListsSalesPersons", User.ARRRListsSalesPersons)
                cmdSave.Parameters.AddWithValue("@SQblnARRRListsContactsList", User.ARRRListsContactsList)
                ' IR heads the inventory report flags, with finance, transaction and list children
                ' following.
                cmdSave.Parameters.AddWithValue("@SQblnIR", User.IR)
                ' IRFin and its children fill the inventory finance report columns. Cost analysis,
                ' bin and purchase targets are bound elsewhere in this list.
                cmdSave.Parameters.AddWithValue("@SQblnIRFin", User.IRFin)
                cmdSave.Parameters.AddWithValue("@SQblnIRFinInvAged", User.IRFinInvAged)
                cmdSave.Parameters.AddWithValue("@SQblnIRFinInvValuation", User.IRFinInvValuation)
                cmdSave.Parameters.AddWithValue("@SQblnIRFinLocSum", User.IRFinLocSum)
                cmdSave.Parameters.AddWithValue("@SQblnIRFinInvLoc", User.IRFinInvLoc)
                cmdSave.Parameters.AddWithValue("@SQblnIRFinQuantity", User.IRFinQuantity)
                cmdSave.Parameters.AddWithValue("@SQblnIRFinQuantityLoc", User.IRFinQuantityLoc)
                cmdSave.Parameters.AddWithValue("@SQblnIRFinInvSalesTargets", User.IRFinInvSalesTargets)
                ' IRTran starts the inventory transaction reports. Efficiency, lot number movement
                ' and bill of materials flags belong here too but are bound later.
                cmdSave.Parameters.AddWithValue("@SQblnIRTran", User.IRTran)
                cmdSave.Parameters.AddWithValue("@SQblnIRTranInvSales", User.IRTranInvSales)
                cmdSave.Parameters.AddWithValue("@SQblnIRTranInvTran", User.IRTranInvTran)
                cmdSave.Parameters.AddWithValue("@SQblnIRTranInvLedger", User.IRTranInvLedger)
                cmdSave.Parameters.AddWithValue("@SQblnIRTranInvLedgerLoc", User.IRTranInvLedgerLoc)
                cmdSave.Parameters.AddWithValue("@SQblnIRTranNegInvCorrections", User.IRTranNegInvCorrections)
                cmdSave.Parameters.AddWithValue("@SQblnIRTranPricelistChangeLog", User.IRTranPricelistChangeLog)
                cmdSave.Parameters.AddWithValue("@SQblnIRTranSegInvMovement", User.IRTranSegInvMovement)
                cmdSave.Parameters.AddWithValue("@SQblnIRTranSegInvSales", User.IRTranSegInvSales)
                cmdSave.Parameters.AddWithValue("@SQblnIRTranSerializedItemTracking", User.IRTranSerializedItemTracking)
                ' IRLists and its children fill the list report columns. Item where-used,
                ' production schedule and internal requisition lists are bound further down.
                cmdSave.Parameters.AddWithValue("@SQblnIRLists", User.IRLists)
                cmdSave.Parameters.AddWithValue("@SQblnIRListsPricing", User.IRListsPricing)
                cmdSave.Parameters.AddWithValue("@SQblnIRListsInventory", User.IRListsInventory)
                cmdSave.Parameters.AddWithValue("@SQblnIRListsStockCountSheets", User.IRListsStockCountSheets)
                cmdSave.Parameters.AddWithValue("@SQblnIRListsAdjustments", User.IRListsAdjustments)
                ' WR and its three children are the warehouse report flags for pending purchase
                ' and sales orders.
                cmdSave.Parameters.AddWithValue("@SQblnWR", User.WR)
                cmdSave.Parameters.AddWithValue("@SQblnWROrders", User.WROrders)
                cmdSave.Parameters.AddWithValue("@SQblnWROrdersPendingPurchaseOrders", User.WROrdersPendingPurchaseOrders)
                cmdSave.Parameters.AddWithValue("@SQblnWROrdersPendingSalesOrders", User.WROrdersPendingSalesOrders)
                ' POSR heads the point of sale report flags, with finance and list children.
                cmdSave.Parameters.AddWithValue("@SQblnPOSR", User.POSR)
                cmdSave.Parameters.AddWithValue("@SQblnPOSRFin", User.POSRFin)
                cmdSave.Parameters.AddWithValue("@SQblnPOSRFinDrawerClosing", User.POSRFinDrawerClosing)
                cmdSave.Parameters.AddWithValue("@SQblnPOSRFinCashierVariance", User.POSRFinCashierVariance)
                cmdSave.Parameters.AddWithValue("@SQblnPOSRLists", User.POSRLists)
                cmdSave.Parameters.AddWithValue("@SQblnPOSRListsCashDrawers", User.POSRListsCashDrawers)
                ' BR heads the business manager report flags. The project children follow here,
                ' and more project flags are bound later.
                cmdSave.Parameters.AddWithValue("@SQblnBR", User.BR)
                cmdSave.Parameters.AddWithValue("@SQblnBRProj", User.BRProj)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjTender", User.BRProjTender)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjAlloc", User.BRProjAlloc)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjMissingAllow", User.BRProjMissingAllow)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjSalesMatrix", User.BRProjSalesMatrix)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjPurchMatrix", User.BRProjPurchMatrix)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjCombinedMatrix", User.BRProjCombinedMatrix)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjActvsBudget", User.BRProjActvsBudget)
                ' BRAdmin fills blnBRAdmin. Its one child, BRAdminHistory, is bound after the
                ' project flags below.
                cmdSave.Parameters.AddWithValue("@SQblnBRAdmin", User.BRAdmin)
                ' These four project flags appear near the end of the SET clause; placement does
                ' not matter for name binding.
                cmdSave.Parameters.AddWithValue("@SQblnBRProjResources", User.BRProjResources)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjFinInfo", User.BRProjFinInfo)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjChecklist", User.BRProjChecklist)
                cmdSave.Parameters.AddWithValue("@SQblnBRProjCashFlow", User.BRProjCashFlow)
                ' APPRTranPurchaseTargets fills blnIRFinInvPurchaseTargets through an IR-named
                ' placeholder. The property and the column therefore sit under different prefixes.
                cmdSave.Parameters.AddWithValue("@SQblnIRFinInvPurchaseTargets", User.APPRTranPurchaseTargets)
                ' APBudgetAnalysis fills blnAPBudgetAnalysis.
                cmdSave.Parameters.AddWithValue("@SQblnAPBudgetAnalysis", User.APBudgetAnalysis)
                ' APPRBudOnPRApproval fills blnAPPRBudOnPRApproval.
                cmdSave.Parameters.AddWithValue("@SQblnAPPRBudOnPRApproval", User.APPRBudOnPRApproval)
                ' BRAdminHistory fills blnBRAdminHistory.
                cmdSave.Parameters.AddWithValue("@SQblnBRAdminHistory", User.BRAdminHistory)
                ' SMSRLog fills blnSMSRLog. The SMS report parent, SMSR, is bound a few lines on,
                ' and nothing links the two.
                cmdSave.Parameters.AddWithValue("@SQblnSMSRLog", User.SMSRLog)
                ' Each of the eight Reports flags from here to ITransactionsReports fills the
                ' column of the same name behind the bln prefix.
                cmdSave.Parameters.AddWithValue("@SQblnGLJournalReports", User.GLJournalReports)
                cmdSave.Parameters.AddWithValue("@SQblnGLTransactionReports", User.GLTransactionReports)
                cmdSave.Parameters.AddWithValue("@SQblnAPPaymentsReports", User.APPaymentsReports)
                cmdSave.Parameters.AddWithValue("@SQblnAPTransactionsReports", User.APTransactionsReports)
                cmdSave.Parameters.AddWithValue("@SQblnARReceiptsReports", User.ARReceiptsReports)
                cmdSave.Parameters.AddWithValue("@SQblnARTransactionsReports", User.ARTransactionsReports)
                cmdSave.Parameters.AddWithValue("@SQblnISalesReports", User.ISalesReports)
                cmdSave.Parameters.AddWithValue("@SQblnITransactionsReports", User.ITransactionsReports)
                ' SMSR fills blnSMSR.
                cmdSave.Parameters.AddWithValue("@SQblnSMSR", User.SMSR)
                ' ARFHQCanApprove and ARFHQCreatePurchaseOrder fill blnFHQCanApprove and
                ' blnFHQCreatePurchaseOrder, which carry no AR prefix.
                cmdSave.Parameters.AddWithValue("@SQblnFHQCanApprove", User.ARFHQCanApprove)
                cmdSave.Parameters.AddWithValue("@SQblnFHQCreatePurchaseOrder", User.ARFHQCreatePurchaseOrder)
                ' ARViewMarginPercentage fills blnARViewMarginPercentage.
                cmdSave.Parameters.AddWithValue("@SQblnARViewMarginPercentage", User.ARViewMarginPercentage)
                ' APPRPendingPayments fills blnAPPendingPayApprovals.
                cmdSave.Parameters.AddWithValue("@SQblnAPPendingPayApprovals", User.APPRPendingPayments)
                ' GLLRTranCashBook fills blnGLLRTranCashBook. It is one of the GLLRTran children,
                ' although it is bound apart from them.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRTranCashBook", User.GLLRTranCashBook)
                ' APPRTranVendAccrual fills blnAPPRTranVendAccrual. Its receivables twin is
                ' ARRRTranCustAccrual.
                cmdSave.Parameters.AddWithValue("@SQblnAPPRTranVendAccrual", User.APPRTranVendAccrual)
                ' IRListsItemWhereUsed fills blnIRListsItemWhereUsed. The manufacturing where-used
                ' report is the separate MFRItemWhereUsed.
                cmdSave.Parameters.AddWithValue("@SQblnIRListsItemWhereUsed", User.IRListsItemWhereUsed)
                ' APPurchaseBulkRFQ fills blnAPBulkRFQ. Its remove flag, APPurchaseBulkRFQRemove,
                ' is bound further down.
                cmdSave.Parameters.AddWithValue("@SQblnAPBulkRFQ", User.APPurchaseBulkRFQ)
                ' IRTranBillOfMaterials fills blnIRTranBillOfMaterials.
                cmdSave.Parameters.AddWithValue("@SQblnIRTranBillOfMaterials", User.IRTranBillOfMaterials)
                ' InvProdSchedule fills blnInvProdSchedule. It is separate from
                ' MFProductionSchedule and IRListsProductionSchedule.
                cmdSave.Parameters.AddWithValue("@SQblnInvProdSchedule", User.InvProdSchedule)
                ' IRListsProductionSchedule fills blnIRListsProductionSchedule.
                cmdSave.Parameters.AddWithValue("@SQblnIRListsProductionSchedule", User.IRListsProductionSchedule)
                ' ARRRTranSalesSummary fills blnARRRTranSalesSummary.
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranSalesSummary", User.ARRRTranSalesSummary)
                ' The dashboard flags start here with DashMain and DashAR. DashAccountsPayable,
                ' DashInventory, DashWarehouse and DashBusiness are bound further down.
                cmdSave.Parameters.AddWithValue("@SQblnDashMain", User.DashMain)
                cmdSave.Parameters.AddWithValue("@SQblnDashAR", User.DashAR)
                ' ARChangeCustOnSO and ARChangeCustOnSQ fill separate columns, one for orders and
                ' one for quotes.
                cmdSave.Parameters.AddWithValue("@SQblnARChangeCustOnSO", User.ARChangeCustOnSO)
                cmdSave.Parameters.AddWithValue("@SQblnARChangeCustOnSQ", User.ARChangeCustOnSQ)
                ' The Remove flags are separate columns from the matching create or view flags.
                ' Each one is saved on its own, and nothing here makes one depend on another.
                cmdSave.Parameters.AddWithValue("@SQblnAPOrdersRemove", User.APPurchaseOrdersRemove)
                cmdSave.Parameters.AddWithValue("@SQblnAPReqRemove", User.APPurchaseRequisitionsRemove)
                cmdSave.Parameters.AddWithValue("@SQblnAROrdersRemove", User.ARSalesOrdersRemove)
                cmdSave.Parameters.AddWithValue("@SQblnARQuotesRemove", User.ARSalesQuotesRemove)
                cmdSave.Parameters.AddWithValue("@SQblnARCreditRequestsRemove", User.ARSalesCreditRequestsRemove)
                ' APBlockTax fills blnAPBlockTax. It completes the AP block group that started
                ' with APBlockDescriptions.
                cmdSave.Parameters.AddWithValue("@SQblnAPBlockTax", User.APBlockTax)
                ' ARBlockTax fills blnARBlockTax.
                cmdSave.Parameters.AddWithValue("@SQblnARBlockTax", User.ARBlockTax)
                ' APPurchaseBulkRFQRemove fills blnAPBulkRFQRemove.
                cmdSave.Parameters.AddWithValue("@SQblnAPBulkRFQRemove", User.APPurchaseBulkRFQRemove)
                ' ARSalesQuSystemRemove fills blnARQuSysRemove.
                cmdSave.Parameters.AddWithValue("@SQblnARQuSysRemove", User.ARSalesQuSystemRemove)
                ' WHStockPickRemove fills blnWHStPickRemove.
                cmdSave.Parameters.AddWithValue("@SQblnWHStPickRemove", User.WHStockPickRemove)
                ' APReceivingRemove fills blnWHRecRemove, the same mapping as APReceiving to
                ' blnWHRec.
                cmdSave.Parameters.AddWithValue("@SQblnWHRecRemove", User.APReceivingRemove)
                ' WHShipmentsRemove fills blnWHShpRemove.
                cmdSave.Parameters.AddWithValue("@SQblnWHShpRemove", User.WHShipmentsRemove)
                ' WHContainersRemove fills blnWHContRemove.
                cmdSave.Parameters.AddWithValue("@SQblnWHContRemove", User.WHContainersRemove)
                ' ARMatrixType and its edit and remove flags fill three independent columns, so a
                ' user can be saved with edit or remove set but the base flag cleared.
                cmdSave.Parameters.AddWithValue("@SQblnARMatrixType", User.ARMatrixType)
                cmdSave.Parameters.AddWithValue("@SQblnARMatrixTypeEdit", User.ARMatrixTypeEdit)
                cmdSave.Parameters.AddWithValue("@SQblnARMatrixTypeRemove", User.ARMatrixTypeRemove)
                ' IRTranInvEfficiency fills blnIRTranInvEfficiency.
                cmdSave.Parameters.AddWithValue("@SQblnIRTranInvEfficiency", User.IRTranInvEfficiency)
                ' InvLotNumExpiryDates fills blnInvLotNumExpiryDates.
                cmdSave.Parameters.AddWithValue("@SQblnInvLotNumExpiryDates", User.InvLotNumExpiryDates)
                ' ARRRTranMatrixTypeChangeLog fills blnARRRTranMatrixTypeChangeLog.
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranMatrixTypeChangeLog", User.ARRRTranMatrixTypeChangeLog)
                ' InvBulkLabelPrinting fills blnInvBulkLabelPrinting.
                cmdSave.Parameters.AddWithValue("@SQblnInvBulkLabelPrinting", User.InvBulkLabelPrinting)
                ' InvVouchers fills bitInvVoucher. The bit-prefixed columns are bound the same way
                ' as the bln ones, with Booleans sent as bit.
                cmdSave.Parameters.AddWithValue("@SQbitInvVoucher", User.InvVouchers)
                ' InvShowItemCost fills blnInvShowItemCost.
                cmdSave.Parameters.AddWithValue("@SQblnInvShowItemCost", User.InvShowItemCost)
                ' InvWebstoreSync fills bitInvWebstoreSync, a bit-prefixed column like
                ' bitInvVoucher.
                cmdSave.Parameters.AddWithValue("@SQbitInvWebstoreSync", User.InvWebstoreSync)
                ' An empty default sales person is stored as SQL NULL, not as an empty string.
                ' Length is read directly, so ARDefaultSalesPerson must not be Nothing; a Nothing
                ' value throws here, and the save rolls back.
                If User.ARDefaultSalesPerson.Length = 0 Then
                    ' For example, ARDefaultSalesPerson = "" sends DBNull.Value, so strSalesName
                    ' becomes NULL. A single space has length 1 and is stored as a space, because
                    ' no trimming is done.
                    cmdSave.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                Else
                    ' Any non-empty name is stored exactly as held. This method makes no check
                    ' that a sales person of that name exists.
                    cmdSave.Parameters.AddWithValue("@SQstrSalesName", User.ARDefaultSalesPerson)
                End If
                ' An empty AR default department is stored as NULL. Any other value is sent as the
                ' string itself, and the server converts it to the column's type. Text the server
                ' cannot convert fails the UPDATE and rolls back the whole save.
                ' ARDefaultDepartment must not be Nothing, because Length is read directly.
                If User.ARDefaultDepartment.Length = 0 Then
                    ' For example, ARDefaultDepartment = "" sends DBNull.Value and intARDept
                    ' becomes NULL, clearing any department saved before.
                    cmdSave.Parameters.AddWithValue("@SQintARDept", DBNull.Value)
                Else
                    ' For example, with a numeric column, "12" is sent as text and stored as 12
                    ' after the server converts it, while "A1" cannot convert and fails the
                    ' UPDATE.
                    cmdSave.Parameters.AddWithValue("@SQintARDept", User.ARDefaultDepartment)
                End If
                ' Same rule as the AR department: empty becomes NULL, and any other value is sent
                ' as text for the server to convert. APDefaultDepartment must not be Nothing.
                If User.APDefaultDepartment.Length = 0 Then
                    ' For example, APDefaultDepartment = "" makes intAPDept NULL. The AR and AP
                    ' defaults are tested separately, so either one can be NULL while the other is
                    ' set.
                    cmdSave.Parameters.AddWithValue("@SQintAPDept", DBNull.Value)
                Else
                    ' A non-empty AP department is sent as text in the same way as the AR one and
                    ' converted by the server.
                    cmdSave.Parameters.AddWithValue("@SQintAPDept", User.APDefaultDepartment)
                End If
                ' The column is spelt bitARVoucerReprint, and so is this placeholder. Keep both
                ' spellings as they are or the binding breaks.
                cmdSave.Parameters.AddWithValue("@SQbitARVoucerReprint", User.ARVoucherReprint)
                ' ARChangeDocInfo and APChangeDocInfo fill separate columns for the two ledgers.
                cmdSave.Parameters.AddWithValue("@SQblnARChangeDocInfo", User.ARChangeDocInfo)
                cmdSave.Parameters.AddWithValue("@SQblnAPChangeDocInfo", User.APChangeDocInfo)
                ' The fixed asset rights start here: depreciation, assets, asset types,
                ' depreciation methods, cost types and disposal methods, each in its own column.
                cmdSave.Parameters.AddWithValue("@SQblnFADepreciateAsset", User.FADepreciateAsset)
                cmdSave.Parameters.AddWithValue("@SQblnFAAssets", User.FAAssets)
                cmdSave.Parameters.AddWithValue("@SQblnFAAssetTypes", User.FAAssetTypes)
                cmdSave.Parameters.AddWithValue("@SQblnFADepreciationMethods", User.FADepreciationMethods)
                cmdSave.Parameters.AddWithValue("@SQblnFACostTypes", User.FACostTypes)
                cmdSave.Parameters.AddWithValue("@SQblnFADisposalMethods", User.FADisposalMethods)
                ' FAR heads the fixed asset report flags. Its children follow, and FARTran,
                ' FARLists and FARAssetRegister are bound further down.
                cmdSave.Parameters.AddWithValue("@SQblnFAR", User.FAR)
                cmdSave.Parameters.AddWithValue("@SQblnFARSummary", User.FARSummary)
                cmdSave.Parameters.AddWithValue("@SQblnFARAssetListing", User.FARAssetListing)
                cmdSave.Parameters.AddWithValue("@SQblnFARDisposals", User.FARDisposals)
                cmdSave.Parameters.AddWithValue("@SQblnFARDepreciationListing", User.FARDepreciationListing)
                cmdSave.Parameters.AddWithValue("@SQblnFARAssetPurchases", User.FARAssetPurchases)
                cmdSave.Parameters.AddWithValue("@SQblnFARAssetEfficiency", User.FARAssetEfficiency)
                ' InvDimensions fills blnInvDimensions.
                cmdSave.Parameters.AddWithValue("@SQblnInvDimensions", User.InvDimensions)
                ' InvValueBasedPrice and its edit and remove flags fill three independent columns,
                ' like the matrix type flags.
                cmdSave.Parameters.AddWithValue("@SQblnInvValueBasedPrice", User.InvValueBasedPrice)
                cmdSave.Parameters.AddWithValue("@SQblnInvValueBasedPriceEdit", User.InvValueBasedPriceEdit)
                cmdSave.Parameters.AddWithValue("@SQblnInvValueBasedPriceRemove", User.InvValueBasedPriceRemove)
                ' FARTran fills blnFARTran.
                cmdSave.Parameters.AddWithValue("@SQblnFARTran", User.FARTran)
                ' FARLists fills blnFARLists.
                cmdSave.Parameters.AddWithValue("@SQblnFARLists", User.FARLists)
                ' The adjustment-allowed flags from here run per AR document type: sales orders,
                ' quotes, FHQ, credit notes and credit requests, then three AP ones. Each is a
                ' separate column.
                cmdSave.Parameters.AddWithValue("@SQblnARSOAdjAllowed", User.ARSOAdjAllowed)
                cmdSave.Parameters.AddWithValue("@SQblnARSQAdjAllowed", User.ARSQAdjAllowed)
                cmdSave.Parameters.AddWithValue("@SQblnARFHQAdjAllowed", User.ARFHQAdjAllowed)
                cmdSave.Parameters.AddWithValue("@SQblnARCNAdjAllowed", User.ARCNAdjAllowed)
                cmdSave.Parameters.AddWithValue("@SQblnARCRAdjAllowed", User.ARCRAdjAllowed)
                ' ARCreditNotes fills blnARCreditNotes. It is separate from the credit note change
                ' and adjustment flags.
                cmdSave.Parameters.AddWithValue("@SQblnARCreditNotes", User.ARCreditNotes)
                ' ARChangeDept fills the flag blnARChangeDept. It is unrelated to the default
                ' department value bound through @SQintARDept.
                cmdSave.Parameters.AddWithValue("@SQblnARChangeDept", User.ARChangeDept)
                cmdSave.Parameters.AddWithValue("@SQblnAPInvoiceAdjAllowed", User.APInvoiceAdjAllowed)
                cmdSave.Parameters.AddWithValue("@SQblnAPPOAdjAllowed", User.APPOAdjAllowed)
                cmdSave.Parameters.AddWithValue("@SQblnAPPRAdjAllowed", User.APPRAdjAllowed)
                ' ARChangeCenter fills blnARChangeCenter.
                cmdSave.Parameters.AddWithValue("@SQblnARChangeCenter", User.ARChangeCenter)
                ' POSEditDiscount fills bitPOSEnableEditDiscount.
                cmdSave.Parameters.AddWithValue("@SQbitPOSEnableEditDiscount", User.POSEditDiscount)
                ' The POS order and quote properties are singular (POSOrder, POSQuote) while the
                ' columns are plural.
                cmdSave.Parameters.AddWithValue("@SQblnPOSOrders", User.POSOrder)
                cmdSave.Parameters.AddWithValue("@SQblnPOSQuotes", User.POSQuote)
                ' POSConvertOrder and POSConvertQuote fill blnPOSConvertOrders and
                ' blnPOSConvertQuotes, again a singular property to a plural column.
                cmdSave.Parameters.AddWithValue("@SQblnPOSConvertOrders", User.POSConvertOrder)
                cmdSave.Parameters.AddWithValue("@SQblnPOSConvertQuotes", User.POSConvertQuote)
                ' POSAuthPayByAccount fills blnPOSAuthPayByAccount.
                cmdSave.Parameters.AddWithValue("@SQblnPOSAuthPayByAccount", User.POSAuthPayByAccount)
                ' POSAuthoriseRefunds fills blnPOSAuthoriseRefunds.
                cmdSave.Parameters.AddWithValue("@SQblnPOSAuthoriseRefunds", User.POSAuthoriseRefunds)
                ' ARCreditBlockSI and ARCreditBlockSO fill separate columns, one for invoices and
                ' one for orders.
                cmdSave.Parameters.AddWithValue("@SQblnARCreditBlockSI", User.ARCreditBlockSI)
                cmdSave.Parameters.AddWithValue("@SQblnARCreditBlockSO", User.ARCreditBlockSO)
                ' ARDeliveryAdvice fills blnARDeliveryAdvice. Its remove right is bound later from
                ' ARDeliveryAdviceRemove.
                cmdSave.Parameters.AddWithValue("@SQblnARDeliveryAdvice", User.ARDeliveryAdvice)
                ' The manufacturing rights start here with work orders. Jobs, scheduling, WIP
                ' posting, bills of material, work centres, labour and machinery follow, each in
                ' its own column.
                cmdSave.Parameters.AddWithValue("@SQblnMFWorkOrders", User.MFWorkOrders)
                cmdSave.Parameters.AddWithValue("@SQblnMFJobs", User.MFJobs)
                cmdSave.Parameters.AddWithValue("@SQblnMFJobAdjustApproval", User.MFJobAdjustApproval)
                cmdSave.Parameters.AddWithValue("@SQblnMFProductionSchedule", User.MFProductionSchedule)
                cmdSave.Parameters.AddWithValue("@SQblnMFPostWIP", User.MFPostWIP)
                cmdSave.Parameters.AddWithValue("@SQblnMFBillOfMaterial", User.MFBillOfMaterial)
                cmdSave.Parameters.AddWithValue("@SQblnMFBOMAdjustApproval", User.MFBOMAdjustApproval)
                ' MFBlockDescriptions fills blnMFBlockDesc.
                cmdSave.Parameters.AddWithValue("@SQblnMFBlockDesc", User.MFBlockDescriptions)
                ' MFBOMProformaPickList fills blnMFBOMItemCostsOnReport, the last column in the
                ' SET clause, written right before WHERE.
                cmdSave.Parameters.AddWithValue("@SQblnMFBOMItemCostsOnReport", User.MFBOMProformaPickList)
                cmdSave.Parameters.AddWithValue("@SQblnMFWorkCentres", User.MFWorkCentres)
                cmdSave.Parameters.AddWithValue("@SQblnMFLabour", User.MFLabour)
                cmdSave.Parameters.AddWithValue("@SQblnMFMachinery", User.MFMachinery)
                cmdSave.Parameters.AddWithValue("@SQblnMFTransferJobs", User.MFTransferJobs)
                ' MFR heads the manufacturing report flags. Transaction and list children follow,
                ' and MFRWCTransfer and MFRJobStatus are bound further down.
                cmdSave.Parameters.AddWithValue("@SQblnMFR", User.MFR)
                cmdSave.Parameters.AddWithValue("@SQblnMFRTran", User.MFRTran)
                cmdSave.Parameters.AddWithValue("@SQblnMFRWorkInProgress", User.MFRWorkInProgress)
                cmdSave.Parameters.AddWithValue("@SQblnMFRProdVariance", User.MFRProdVariance)
                cmdSave.Parameters.AddWithValue("@SQblnMFRManVariance", User.MFRManVariance)
                cmdSave.Parameters.AddWithValue("@SQblnMFRLists", User.MFRLists)
                cmdSave.Parameters.AddWithValue("@SQblnMFRBillOfMaterial", User.MFRBillOfMaterial)
                cmdSave.Parameters.AddWithValue("@SQblnMFRResource", User.MFRResource)
                cmdSave.Parameters.AddWithValue("@SQblnMFRItemWhereUsed", User.MFRItemWhereUsed)
                cmdSave.Parameters.AddWithValue("@SQblnMFRSerialLotOutOfSeq", User.MFRSerialLotOutOfSeq)
                cmdSave.Parameters.AddWithValue("@SQblnMFRMRP", User.MFRMRP)
                ' InvWorkOrder, InvIntReq and InvIssReq fill three inventory columns that are
                ' separate from the MF work order flag.
                cmdSave.Parameters.AddWithValue("@SQblnInvWorkOrder", User.InvWorkOrder)
                cmdSave.Parameters.AddWithValue("@SQblnInvIntReq", User.InvIntReq)
                cmdSave.Parameters.AddWithValue("@SQblnInvIssReq", User.InvIssReq)
                ' ARSalesPersonChangeApproval fills blnARSalesPersonChangeApproval.
                cmdSave.Parameters.AddWithValue("@SQblnARSalesPersonChangeApproval", User.ARSalesPersonChangeApproval)
                ' IRFinInvCostAnalysis fills blnIRFinInvCostAnalysis. It is an IRFin child bound
                ' apart from the others.
                cmdSave.Parameters.AddWithValue("@SQblnIRFinInvCostAnalysis", User.IRFinInvCostAnalysis)
                ' IRListsInvIntReq fills blnIRListsInvIntReq.
                cmdSave.Parameters.AddWithValue("@SQblnIRListsInvIntReq", User.IRListsInvIntReq)
                ' MFCloseJobs fills blnMFCloseJobs. Reversing jobs is the separate pair bound
                ' through @SQMFReverseJobs and @SQMFReverseJobEditQty.
                cmdSave.Parameters.AddWithValue("@SQblnMFCloseJobs", User.MFCloseJobs)
                ' ARRRTranCustAccrual fills blnARRRTranCustAccrual.
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranCustAccrual", User.ARRRTranCustAccrual)
                ' ARRRFinOrderStatement fills blnARRRFinOrderStatement.
                cmdSave.Parameters.AddWithValue("@SQblnARRRFinOrderStatement", User.ARRRFinOrderStatement)
                ' FAAssetDisposal fills blnFAAssetsDisposal. The property has Asset in the
                ' singular, while the column has Assets.
                cmdSave.Parameters.AddWithValue("@SQblnFAAssetsDisposal", User.FAAssetDisposal)
                ' FAAssetsBuilding fills blnFAAssetsLocations.
                cmdSave.Parameters.AddWithValue("@SQblnFAAssetsLocations", User.FAAssetsBuilding)
                ' FARAssetRegister fills blnFARAssetRegister.
                cmdSave.Parameters.AddWithValue("@SQblnFARAssetRegister", User.FARAssetRegister)
                ' DashAccountsPayable fills blnDashAP.
                cmdSave.Parameters.AddWithValue("@SQblnDashAP", User.DashAccountsPayable)
                ' ARDeliveryAdviceRemove fills blnARDeliveryAdviceRemove.
                cmdSave.Parameters.AddWithValue("@SQblnARDeliveryAdviceRemove", User.ARDeliveryAdviceRemove)
                ' InvCanChangeSellingPrice fills blnInvCanChangeSellingPrice.
                cmdSave.Parameters.AddWithValue("@SQblnInvCanChangeSellingPrice", User.InvCanChangeSellingPrice)
                ' POApprovalsSetup goes through @SQblnPOApprovalsSetup into blnAPSetupPOApprovers.
                ' The placeholder and the column have different names.
                cmdSave.Parameters.AddWithValue("@SQblnPOApprovalsSetup", User.POApprovalsSetup)
                ' ApprovePurchaseOrders fills blnApprovePurchaseOrders. It is separate from the
                ' approvers setup flag just above.
                cmdSave.Parameters.AddWithValue("@SQblnApprovePurchaseOrders", User.ApprovePurchaseOrders)
                ' MFRWCTransfer fills blnMFRWCTransfer.
                cmdSave.Parameters.AddWithValue("@SQblnMFRWCTransfer", User.MFRWCTransfer)
                ' DashInventory fills blnDashInventory.
                cmdSave.Parameters.AddWithValue("@SQblnDashInventory", User.DashInventory)
                ' DashWarehouse fills blnDashWarehouse.
                cmdSave.Parameters.AddWithValue("@SQblnDashWarehouse", User.DashWarehouse)
                ' InvCatMarginApproval fills blnInvCatMarginApproval. Its SET fragment comes just
                ' before the mobile ones, which are written without spaces around the equals sign;
                ' SQL accepts either form.
                cmdSave.Parameters.AddWithValue("@SQblnInvCatMarginApproval", User.InvCatMarginApproval)
                ' These mobile properties keep the bln prefix on the User object itself.
                cmdSave.Parameters.AddWithValue("@SQblnMobSa", User.blnMobSa)
                ' blnMobSaOrdProcess and blnMobSaGeoTrack relate to blnMobSa by name only. Each is
                ' stored as given.
                cmdSave.Parameters.AddWithValue("@SQblnMobSaOrdProcess", User.blnMobSaOrdProcess)
                cmdSave.Parameters.AddWithValue("@SQblnMobSaGeoTrack", User.blnMobSaGeoTrack)
                ' blnMobPhDash and its dashboard children map one to one onto columns of the same
                ' names.
                cmdSave.Parameters.AddWithValue("@SQblnMobPhDash", User.blnMobPhDash)
                cmdSave.Parameters.AddWithValue("@SQblnMobPhDashBankBal", User.blnMobPhDashBankBal)
                cmdSave.Parameters.AddWithValue("@SQblnMobPhDashSalesItemComp", User.blnMobPhDashSalesItemComp)
                cmdSave.Parameters.AddWithValue("@SQblnMobPhDashSalesCustCat", User.blnMobPhDashSalesCustCat)
                cmdSave.Parameters.AddWithValue("@SQblnMobPhDashOutCustCat", User.blnMobPhDashOutCustCat)
                cmdSave.Parameters.AddWithValue("@SQblnMobPhDashCustVendBal", User.blnMobPhDashCustVendBal)
                cmdSave.Parameters.AddWithValue("@SQblnMobPhDashInvQty", User.blnMobPhDashInvQty)
                cmdSave.Parameters.AddWithValue("@SQblnMobPhDashSalesPerf", User.blnMobPhDashSalesPerf)
                ' blnMobPhPOApproval fills its own column. It is independent of the desktop
                ' ApprovePurchaseOrders flag.
                cmdSave.Parameters.AddWithValue("@SQblnMobPhPOApproval", User.blnMobPhPOApproval)
                cmdSave.Parameters.AddWithValue("@SQblnMobPhDashTimesheet", User.blnMobPhDashTimesheet)
                ' BRProjClaimStmnt fills blnBRProjClaimStatement through a shortened placeholder.
                cmdSave.Parameters.AddWithValue("@SQblnBRProjClaimStmnt", User.BRProjClaimStmnt)
                ' ARRRTranCancelSalesDocs fills blnARRRTranCancelSalesDocs.
                cmdSave.Parameters.AddWithValue("@SQblnARRRTranCancelSalesDocs", User.ARRRTranCancelSalesDocs)
                ' AREditDeliveryMethod fills blnAREditDeliveryMethod.
                cmdSave.Parameters.AddWithValue("@SQblnAREditDeliveryMethod", User.AREditDeliveryMethod)
                ' InvIsRepackaging fills blnInvIsRepackaging. The repackaging report right,
                ' IRRepackaging, is its own column.
                cmdSave.Parameters.AddWithValue("@SQblnInvIsRepackaging", User.InvIsRepackaging)
                cmdSave.Parameters.AddWithValue("@SQblnIRRepackaging", User.IRRepackaging)
                ' These three placeholders carry an Inv prefix, but they fill blnContractBilling,
                ' blnContractBillingType and blnProcessContractBilling from AR properties.
                cmdSave.Parameters.AddWithValue("@SQblnInvContractBilling", User.ARContractBilling)
                cmdSave.Parameters.AddWithValue("@SQblnInvContractBillingType", User.ARContractTypes)
                cmdSave.Parameters.AddWithValue("@SQblnInvProcessContractBilling", User.ARProcessContractBilling)
                ' The placeholders here are shortened (ARR...), and the properties are named
                ' ARRRTran.... They fill blnARRRecurringInvoice, blnARRContractExpiry and
                ' blnARRContractReconciliation.
                cmdSave.Parameters.AddWithValue("@SQblnARRRecurringInvoice", User.ARRRTranRecurringInvoice)
                cmdSave.Parameters.AddWithValue("@SQblnARRContractExpiry", User.ARRRTranContractExpiry)
                cmdSave.Parameters.AddWithValue("@SQblnARRContractReconciliation", User.ARRRTranContractReconciliation)
                ' APPurchaseReOrders fills blnAPReOrders.
                cmdSave.Parameters.AddWithValue("@SQblnAPReOrders", User.APPurchaseReOrders)
                ' ARShipmentsAuditTrail fills blnARShipmentsAuditTrail.
                cmdSave.Parameters.AddWithValue("@SQblnARShipmentsAuditTrail", User.ARShipmentsAuditTrail)
                ' WHDelMethod fills blnWHDelMethod and joins the driver, vehicle and route flags
                ' saved earlier.
                cmdSave.Parameters.AddWithValue("@SQblnWHDelMethod", User.WHDelMethod)
                ' DashBusiness fills blnDashBusiness.
                cmdSave.Parameters.AddWithValue("@SQblnDashBusiness", User.DashBusiness)
                ' IRTranLotNumMovement fills blnIRTranLotNumMovement.
                cmdSave.Parameters.AddWithValue("@SQblnIRTranLotNumMovement", User.IRTranLotNumMovement)
                ' BankManager fills blnBankManager, which is separate from blnBusMgr.
                cmdSave.Parameters.AddWithValue("@SQblnBankManager", User.BankManager)
                ' APPRTranInvoiceDocs fills blnAPPRTranInvoiceDocs, the payables twin of
                ' ARRRTranInvoiceDocs.
                cmdSave.Parameters.AddWithValue("@SQblnAPPRTranInvoiceDocs", User.APPRTranInvoiceDocs)
                ' MFRJobStatus fills blnMFRJobStatus.
                cmdSave.Parameters.AddWithValue("@SQblnMFRJobStatus", User.MFRJobStatus)
                ' ARSalesOrderEDI fills blnARSalesOrderEDI.
                cmdSave.Parameters.AddWithValue("@SQblnARSalesOrderEDI", User.ARSalesOrderEDI)
                ' InvWorkCentres fills blnInvWorkCentres. It is separate from MFWorkCentres.
                cmdSave.Parameters.AddWithValue("@SQblnInvWorkCentres", User.InvWorkCentres)
                ' Placeholders without the bln prefix, matching the SET clause, for example
                ' blnAPGRVAdjustmentApproval = @SQAPGRVAdjustmentApproval.
                cmdSave.Parameters.AddWithValue("@SQAPGRVAdjustmentApproval", User.APGRVAdjustmentApproval)
                ' APReturnSelection fills blnAPReturnSelection through @SQAPReturnSelection.
                cmdSave.Parameters.AddWithValue("@SQAPReturnSelection", User.APReturnSelection)
                cmdSave.Parameters.AddWithValue("@SQAPReturnAdjustmentApproval", User.APReturnAdjustmentApproval)
                ' ARDAAdjustmentApproval fills blnARDAAdjustmentApproval.
                cmdSave.Parameters.AddWithValue("@SQARDAAdjustmentApproval", User.ARDAAdjustmentApproval)
                ' MFReverseJobs and MFReverseJobEditQty fill two columns. Nothing here ties the
                ' edit-quantity right to the reverse right.
                cmdSave.Parameters.AddWithValue("@SQMFReverseJobs", User.MFReverseJobs)
                cmdSave.Parameters.AddWithValue("@SQMFReverseJobEditQty", User.MFReverseJobEditQty)
                ' IRFinInvBin fills blnIRFinInvBin.
                cmdSave.Parameters.AddWithValue("@SQblnIRFinInvBin", User.IRFinInvBin)
                ' APPriceChangeAllowed fills blnAPPriceChangeAllowed.
                cmdSave.Parameters.AddWithValue("@SQblnAPPriceChangeAllowed", User.APPriceChangeAllowed)
                ' GLMergeAccounts fills blnGLMergeAccounts.
                cmdSave.Parameters.AddWithValue("@SQblnGLMergeAccounts", User.GLMergeAccounts)
                ' Placeholder without the bln prefix, matching blnARConfirmDeliveryAllowed =
                ' @SQARConfirmDeliveryAllowed.
                cmdSave.Parameters.AddWithValue("@SQARConfirmDeliveryAllowed", User.ARConfirmDeliveryAllowed)
                ' GLContracts fills blnGLContracts. The three GLLRContracts report flags follow as
                ' their own columns.
                cmdSave.Parameters.AddWithValue("@SQblnGLContracts", User.GLContracts)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRContracts", User.GLLRContracts)
                cmdSave.Parameters.AddWithValue("@SQblnGLLRContractsMonthly", User.GLLRContractsMonthly)
                ' GLLRContractsIncomeStatement fills its column. Its SET fragment ends without the
                ' trailing space its neighbours have, which SQL does not need.
                cmdSave.Parameters.AddWithValue("@SQblnGLLRContractsIncomeStatement", User.GLLRContractsIncomeStatement)
                ' The vendor reconciliation properties are spelt out in full, while the columns
                ' are shortened to blnAPVenRecon....
                cmdSave.Parameters.AddWithValue("@SQblnAPVenReconTypes", User.APVendorReconTypes)
                cmdSave.Parameters.AddWithValue("@SQblnAPVenRecon", User.APVendorReconciliation)
                cmdSave.Parameters.AddWithValue("@SQblnAPVenReconWorksheet", User.APVendorReconWorksheet)
                ' ARPODManagement fills blnARPODManagement.
                cmdSave.Parameters.AddWithValue("@SQblnARPODManagement", User.ARPODManagement)
                ' IRApprovalsSetup fills blnAPSetupIRApprovers. The column is spelt Requistion,
                ' and so is the placeholder on the next line.
                cmdSave.Parameters.AddWithValue("@SQblnAPSetupIRApprovers", User.IRApprovalsSetup)
                ' ApproveInventoryRequistions, a plural property, fills
                ' blnApproveInventoryRequistion, a singular column.
                cmdSave.Parameters.AddWithValue("@SQblnApproveInventoryRequistion", User.ApproveInventoryRequistions)
                ' InvEmployees fills blnInvEmployee.
                cmdSave.Parameters.AddWithValue("@SQblnInvEmployee", User.InvEmployees)
                ' The IBT property names are spelt out in full. IBTGoodsInTransitReport fills
                ' blnIBTGoodInTransitRpt.
                cmdSave.Parameters.AddWithValue("@SQblnIBTBranchTransOrder", User.IBTBranchTransferOrder)
                ' IBTBranchTransfer fills blnIBTBranchTrans.
                cmdSave.Parameters.AddWithValue("@SQblnIBTBranchTrans", User.IBTBranchTransfer)
                ' IBTBranchTransferReceipt fills blnIBTBranchTransReceipt.
                cmdSave.Parameters.AddWithValue("@SQblnIBTBranchTransReceipt", User.IBTBranchTransferReceipt)
                ' IBTGoodsInTransitReport fills blnIBTGoodInTransitRpt.
                cmdSave.Parameters.AddWithValue("@SQblnIBTGoodInTransitRpt", User.IBTGoodsInTransitReport)
                ' ARSoftBOMConfiguration fills blnARSoftBOMConfiguration. It is the last parameter
                ' added before the UPDATE runs; the order in which parameters are added has no
                ' effect on the result.
                cmdSave.Parameters.AddWithValue("@SQblnARSoftBOMConfiguration", User.ARSoftBOMConfiguration)

                ' The number of rows affected is not checked, so an UPDATE that matched no row
                ' still goes on to the document setup below.
                cmdSave.ExecuteNonQuery()

                ' ---- Write out the User's DocSetup ----
                'Delete what is there
                Dim cmdDel As New SqlCommand("DELETE FROM tblUsersDocs WHERE strUserName = @SQUserName", cn, trnSave)
                ' The document setup is replaced, not updated: every row for this user is deleted
                ' and exactly one row is inserted. Whatever duplicates existed, the user is left
                ' with a single row. Both steps run in trnSave, so if the INSERT fails the
                ' rollback brings the deleted rows back.
                cmdDel.Parameters.AddWithValue("@SQUserName", User.UserName)
                ' It is fine if nothing is deleted; the INSERT below creates the row either way.
                cmdDel.ExecuteNonQuery()
                ' This INSERT has no column list, so values are matched to columns by position.
                ' The order here must follow tblUsersDocs' column order exactly, and the count
                ' must equal the table's column count: 29 parameters plus GetDate(), 30 values in
                ' all. Adding, removing or reordering a column in tblUsersDocs breaks this
                ' statement until the list is changed to match. GetDate() records the server's
                ' clock at the time of the save, not the client's.
                cmdSave = New SqlCommand("INSERT INTO tblUsersDocs VALUES (@SQstrUserName,@SQstrInvNumber," _
                                                                            & "@SQstrSONumber," _
                                                                            & "@SQstrQuoteNumber," _
                                                                            & "@SQstrPINumber," _
                                                                            & "@SQstrPONumber," _
                                                                            & "@SQstrRCNumber," _
                                                                            & "@SQstrDPNumber," _
                                                                            & "@SQstrJENumber," _
                                                                            & "@SQstrCNNumber," _
                                                                            & "@SQstrDNNumber," _
                                                                            & "@SQstrRQNumber," _
                                                                            & "@SQstrQuSysNumber," _
                                                                            & "@SQstrGRVNumber," _
                                                                            & "@SQstrTKNumber," _
                                                                            & "@SQstrSHNumber," _
                                                                            & "@SQstrMSNumber," _
                                                                            & "@SQstrCRNumber," _
                                                                            & "@SQstrRFQNumber," _
                                                                            & "@SQstrPSNumber," _
                                                                            & "@SQstrDANumber," _
                                                                            & "@SQstrWONumber," _
                                                                            & "@SQstrJBNumber," _
                                                                            & "@SQstrWPNumber," _
                                                                            & "@SQstrIWONumber," _
                                                                            & "@SQstrPYNumber," _
                                                                            & "@SQstrCBNumber," _
                                                                            & "@SQstrPRONumber," _
                                                                            & "@SQstrBMNumber, " _
                                                                            & "GetDate())", cn, trnSave)
                ' The same key as the DELETE above. The new row is therefore written for the user
                ' name that was just cleared.
                cmdSave.Parameters.AddWithValue("@SQstrUserName", User.UserName)
                ' The document number fields are passed through as they are. Unlike the sales
                ' person and department fields, an empty string is stored as an empty string, not
                ' as NULL. None of them may be Nothing, for the AddWithValue reason given above.
                cmdSave.Parameters.AddWithValue("@SQstrInvNumber", User.InvNumber)
                ' Parameters may be added in any order. Only the position of a placeholder in the
                ' VALUES text decides its column, so SONumber lands in the third column, after
                ' user name and invoice number.
                cmdSave.Parameters.AddWithValue("@SQstrSONumber", User.SONumber)
                ' QuoteNumber's placeholder is the fourth value.
                cmdSave.Parameters.AddWithValue("@SQstrQuoteNumber", User.QuoteNumber)
                ' PINumber is the fifth value.
                cmdSave.Parameters.AddWithValue("@SQstrPINumber", User.PINumber)
                ' PONumber is the sixth value.
                cmdSave.Parameters.AddWithValue("@SQstrPONumber", User.PONumber)
                ' RCNumber is the seventh value.
                cmdSave.Parameters.AddWithValue("@SQstrRCNumber", User.RCNumber)
                ' DPNumber is the eighth value.
                cmdSave.Parameters.AddWithValue("@SQstrDPNumber", User.DPNumber)
                ' JENumber is the ninth value.
                cmdSave.Parameters.AddWithValue("@SQstrJENumber", User.JENumber)
                ' CNNumber is the tenth value.
                cmdSave.Parameters.AddWithValue("@SQstrCNNumber", User.CNNumber)
                ' DNNumber is the eleventh value.
                cmdSave.Parameters.AddWithValue("@SQstrDNNumber", User.DNNumber)
                ' RQNumber is the twelfth value.
                cmdSave.Parameters.AddWithValue("@SQstrRQNumber", User.RQNumber)
                ' QuSysNumber is the thirteenth value.
                cmdSave.Parameters.AddWithValue("@SQstrQuSysNumber", User.QuSysNumber)
                ' GRVNumber is the fourteenth value.
                cmdSave.Parameters.AddWithValue("@SQstrGRVNumber", User.GRVNumber)
                ' TKNumber is the fifteenth value.
                cmdSave.Parameters.AddWithValue("@SQstrTKNumber", User.TKNumber)
                ' SHNumber is the sixteenth value.
                cmdSave.Parameters.AddWithValue("@SQstrSHNumber", User.SHNumber)
                ' MSNumber is the seventeenth value.
                cmdSave.Parameters.AddWithValue("@SQstrMSNumber", User.MSNumber)
                ' CRNumber is the eighteenth value.
                cmdSave.Parameters.AddWithValue("@SQstrCRNumber", User.CRNumber)
                ' RFQNumber is the nineteenth value.
                cmdSave.Parameters.AddWithValue("@SQstrRFQNumber", User.RFQNumber)
                ' PSNumber is the twentieth value.
                cmdSave.Parameters.AddWithValue("@SQstrPSNumber", User.PSNumber)
                ' DANumber is the twenty-first value.
                cmdSave.Parameters.AddWithValue("@SQstrDANumber", User.DANumber)
                ' WONumber is the twenty-second value.
                cmdSave.Parameters.AddWithValue("@SQstrWONumber", User.WONumber)
                ' JBNumber is the twenty-third value.
                cmdSave.Parameters.AddWithValue("@SQstrJBNumber", User.JBNumber)
                ' WPNumber is the twenty-fourth value.
                cmdSave.Parameters.AddWithValue("@SQstrWPNumber", User.WPNumber)
                ' IWONumber is the twenty-fifth value.
                cmdSave.Parameters.AddWithValue("@SQstrIWONumber", User.IWONumber)
                ' PYNumber is the twenty-sixth value.
                cmdSave.Parameters.AddWithValue("@SQstrPYNumber", User.PYNumber)
                ' CBNumber is the twenty-seventh value.
                cmdSave.Parameters.AddWithValue("@SQstrCBNumber", User.CBNumber)
                ' PRONumber is the twenty-eighth value.
                cmdSave.Parameters.AddWithValue("@SQstrPRONumber", User.PRONumber)
                ' BMNumber is the twenty-ninth and last parameter. GetDate() after it supplies the
                ' thirtieth value, so a new column in tblUsersDocs needs both a placeholder here
                ' and its place in VALUES.
                cmdSave.Parameters.AddWithValue("@SQstrBMNumber", User.BMNumber)
                ' If this fails, the earlier UPDATE and DELETE are still uncommitted and are
                ' undone by the rollback in the Catch block.
                cmdSave.ExecuteNonQuery()

                ' Commit happens only after all three statements have succeeded, so the user's
                ' rights and document setup change together or not at all.
                trnSave.Commit()

            Catch ex As Exception
                ' Rollback can throw itself, for example when the server has already ended the
                ' transaction or the connection has dropped. That error is swallowed so the
                ' exception rethrown below is the one from the failed step.
                Try
                    ' Nothing here means the failure came before BeginTransaction finished, so
                    ' there is nothing to roll back.
                    If Not trnSave Is Nothing Then
                        ' Rollback undoes the UPDATE and DELETE together, so the tblUsers row and
                        ' the old tblUsersDocs rows return to their state before the save began.
                        trnSave.Rollback()
                    End If
                Catch
                End Try
                ' The caller gets the exception after the rollback. Save does not report or log it
                ' itself.
                Throw ex
            Finally
                ' Runs on success and on failure, so the connection is always left closed after a
                ' save. The next caller has to open it again, and the open check at the start of
                ' this method does that. Errors from Close are swallowed so they cannot replace an
                ' exception already in flight.
                Try
                    ' Any state other than Closed, including Broken, gets Close called. A
                    ' connection that is already closed is left alone.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        End If

    End Sub

#End Region

End Class
End Namespace
