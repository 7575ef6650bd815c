/*
 * Loads every user row that the stored procedure prUsers_SelectAll returns and turns each row into
 * a User object, giving back the rows as a list in the order the procedure sends them. The method
 * is part of the partial DAL class and reads its connection string from the class field
 * _connectionString. Control runs from General.OpenConnection, to a stored-procedure command, to a
 * forward-only reader loop that maps each column by name onto a same-named User property, then
 * closes the reader and returns. Most columns are read as booleans, some as strings, two as
 * nullable date and Guid values, and two as integers that fall back to zero. Any exception leads
 * to a call to General.CloseConnection, and the exception is then thrown again to the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Linq;
using System.IO.Compression;
using Palladium.DAL;

namespace Palladium.DAL
{
    public partial class DAL
    {
        

        #region Select Methods

        /// <summary>
        /// Gets all Users from the Database using a stored proc
        /// </summary>
        public List<User> Users_SelectAll()
        {
            // The whole read sits inside one try block, so a failure at any step goes to the same
            // catch. That includes opening the connection, running the procedure, a missing
            // column, or a NULL in a column read with GetBoolean. No partial list ever reaches the
            // caller: either every row is mapped and the full list is returned, or an exception
            // comes out. Callers therefore must be ready to handle exceptions rather than checking
            // for a null or short result.
            try
            {
                // The connection comes from General.OpenConnection using this class's
                // _connectionString. ExecuteReader further down needs an open connection, so the
                // object handed back must already be open when it is given to the command. The
                // using block disposes the connection when control leaves it, including the normal
                // path through the return statement. For a SqlConnection, disposing also closes
                // it. The result list is built in full before that happens, so it stays usable
                // after the connection is gone.
                using (var conn = General.OpenConnection(_connectionString))
                {
                    // The command text is only the procedure name; no SQL is built here, and no
                    // parameters are added. This means the procedure must run with no arguments,
                    // or with defaults for every parameter it declares, or the call fails at
                    // execution time. The command is disposed by its own using block, which ends
                    // before the connection's block does. On the success path the reader has
                    // already been closed by the time the command is disposed.
                    using (var command = new SqlCommand("prUsers_SelectAll", conn))
                    {
                        // Setting StoredProcedure makes ADO.NET treat the command text as the name
                        // of a procedure to call, not as a SQL batch to run. If this line were
                        // removed, the command would default to Text. The name would then be sent
                        // as a bare statement, and whether it still ran would depend on the server
                        // treating a lone procedure name as an EXEC. Setting the type keeps the
                        // call explicit and avoids that dependence.
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        // ExecuteReader runs the procedure and returns a forward-only, read-only
                        // SqlDataReader over the first result set. Rows are streamed as the loop
                        // asks for them, not loaded all at once. While this reader is open, the
                        // connection is busy with it, so no other command can use the same
                        // connection until Close is called below. The reader is held in a plain
                        // local rather than a using block. Its explicit Close is reached only when
                        // the loop finishes without an exception.
                        var reader = command.ExecuteReader();
                        // The list is created before the loop starts. If the procedure returns no
                        // rows, the loop body never runs and this empty list is what the method
                        // returns. The method never returns null, so callers can enumerate the
                        // result without a null check. Each pass of the loop appends exactly one
                        // User, so the count of the list equals the number of rows read. For
                        // example, a result set of three rows gives a list of three User objects
                        // in the same order as the rows.
                        var results = new List<User>();

                        // Read moves the reader to the next row and returns false once there are
                        // no more rows. The first call moves the reader onto the first row, so no
                        // row is skipped and none is read twice. Only the first result set is
                        // consumed here. Any further result sets the procedure might return are
                        // never read, because NextResult is not called anywhere in this method.
                        while (reader.Read())
                        {
                            // Each property is filled from the column with the same name, located
                            // by GetOrdinal on every field of every row. Because columns are found
                            // by name, their order in the procedure's output does not matter.
                            // GetOrdinal throws when a name is missing, so the procedure must
                            // return every column listed, spelled as written, including the
                            // bit-prefixed ones. GetBoolean throws on a NULL, so every flag column
                            // must hold a value. dteLastLogin and uID check for DBNull.Value first
                            // and map it to an empty nullable. intARDept and intAPDept call
                            // SafeGetInt32 twice and store 0 when it returns null: a stored 7
                            // gives 7, a null result gives 0.
                            var item = new User()
                            {
                                strUserName = General.SafeGetString(reader, reader.GetOrdinal("strUserName")),
                                strName = General.SafeGetString(reader, reader.GetOrdinal("strName")),
                                strCellNumber = General.SafeGetString(reader, reader.GetOrdinal("strCellNumber")),
                                strEmail = General.SafeGetString(reader, reader.GetOrdinal("strEmail")),
                                strPassword = General.SafeGetString(reader, reader.GetOrdinal("strPassword")),
                                blnIsAdmin = reader.GetBoolean(reader.GetOrdinal("blnIsAdmin")),
                                blnIsLockedOut = reader.GetBoolean(reader.GetOrdinal("blnIsLockedOut")),
                                blnMustChange = reader.GetBoolean(reader.GetOrdinal("blnMustChange")),
                                blnCompany = reader.GetBoolean(reader.GetOrdinal("blnCompany")),
                                blnCoFileHandle = reader.GetBoolean(reader.GetOrdinal("blnCoFileHandle")),
                                blnGL = reader.GetBoolean(reader.GetOrdinal("blnGL")),
                                blnPayables = reader.GetBoolean(reader.GetOrdinal("blnPayables")),
                                blnPayPayments = reader.GetBoolean(reader.GetOrdinal("blnPayPayments")),
                                blnReceivables = reader.GetBoolean(reader.GetOrdinal("blnReceivables")),
                                blnRecReceipts = reader.GetBoolean(reader.GetOrdinal("blnRecReceipts")),
                                blnInventory = reader.GetBoolean(reader.GetOrdinal("blnInventory")),
                                blnInvAdjust = reader.GetBoolean(reader.GetOrdinal("blnInvAdjust")),
                                blnInvCount = reader.GetBoolean(reader.GetOrdinal("blnInvCount")),
                                blnSMS = reader.GetBoolean(reader.GetOrdinal("blnSMS")),
                                blnBusMgr = reader.GetBoolean(reader.GetOrdinal("blnBusMgr")),
                                blnPOS = reader.GetBoolean(reader.GetOrdinal("blnPOS")),
                                blnProjects = reader.GetBoolean(reader.GetOrdinal("blnProjects")),
                                dteLastLogin = reader.GetValue(reader.GetOrdinal("dteLastLogin")) == DBNull.Value ? new Nullable<DateTime>() : reader.GetDateTime(reader.GetOrdinal("dteLastLogin")),
                                blnCashBook = reader.GetBoolean(reader.GetOrdinal("blnCashBook")),
                                blnReminders = reader.GetBoolean(reader.GetOrdinal("blnReminders")),
                                blnMarketing = reader.GetBoolean(reader.GetOrdinal("blnMarketing")),
                                blnCollection = reader.GetBoolean(reader.GetOrdinal("blnCollection")),
                                blnPOSCash = reader.GetBoolean(reader.GetOrdinal("blnPOSCash")),
                                blnCoAdmin = reader.GetBoolean(reader.GetOrdinal("blnCoAdmin")),
                                blnMainSum = reader.GetBoolean(reader.GetOrdinal("blnMainSum")),
                                blnAcctSets = reader.GetBoolean(reader.GetOrdinal("blnAcctSets")),
                                blnJournal = reader.GetBoolean(reader.GetOrdinal("blnJournal")),
                                blnBankTrans = reader.GetBoolean(reader.GetOrdinal("blnBankTrans")),
                                blnBankRecon = reader.GetBoolean(reader.GetOrdinal("blnBankRecon")),
                                blnAPPurch = reader.GetBoolean(reader.GetOrdinal("blnAPPurch")),
                                blnAPTax = reader.GetBoolean(reader.GetOrdinal("blnAPTax")),
                                blnARCredit = reader.GetBoolean(reader.GetOrdinal("blnARCredit")),
                                blnARSales = reader.GetBoolean(reader.GetOrdinal("blnARSales")),
                                blnARBatch = reader.GetBoolean(reader.GetOrdinal("blnARBatch")),
                                blnInvPricelists = reader.GetBoolean(reader.GetOrdinal("blnInvPricelists")),
                                blnInvLoc = reader.GetBoolean(reader.GetOrdinal("blnInvLoc")),
                                blnInvCats = reader.GetBoolean(reader.GetOrdinal("blnInvCats")),
                                blnInvAssbly = reader.GetBoolean(reader.GetOrdinal("blnInvAssbly")),
                                blnInvTrans = reader.GetBoolean(reader.GetOrdinal("blnInvTrans")),
                                blnSMSCredits = reader.GetBoolean(reader.GetOrdinal("blnSMSCredits")),
                                blnPOSDrop = reader.GetBoolean(reader.GetOrdinal("blnPOSDrop")),
                                blnBulkSMS = reader.GetBoolean(reader.GetOrdinal("blnBulkSMS")),
                                blnGLExpense = reader.GetBoolean(reader.GetOrdinal("blnGLExpense")),
                                blnDeposits = reader.GetBoolean(reader.GetOrdinal("blnDeposits")),
                                blnInvPDT = reader.GetBoolean(reader.GetOrdinal("blnInvPDT")),
                                blnARPersons = reader.GetBoolean(reader.GetOrdinal("blnARPersons")),
                                blnAPBatch = reader.GetBoolean(reader.GetOrdinal("blnAPBatch")),
                                blnAPBrowser = reader.GetBoolean(reader.GetOrdinal("blnAPBrowser")),
                                blnARBrowser = reader.GetBoolean(reader.GetOrdinal("blnARBrowser")),
                                blnTemplates = reader.GetBoolean(reader.GetOrdinal("blnTemplates")),
                                blnAREmail = reader.GetBoolean(reader.GetOrdinal("blnAREmail")),
                                blnWHRec = reader.GetBoolean(reader.GetOrdinal("blnWHRec")),
                                blnWHPick = reader.GetBoolean(reader.GetOrdinal("blnWHPick")),
                                blnWHBatch = reader.GetBoolean(reader.GetOrdinal("blnWHBatch")),
                                uID = reader.GetValue(reader.GetOrdinal("uID")) == DBNull.Value ? new Nullable<Guid>() : reader.GetGuid(reader.GetOrdinal("uID")),
                                blnFiles = reader.GetBoolean(reader.GetOrdinal("blnFiles")),
                                strLocName = General.SafeGetString(reader, reader.GetOrdinal("strLocName")),
                                blnCycle = reader.GetBoolean(reader.GetOrdinal("blnCycle")),
                                blnInterest = reader.GetBoolean(reader.GetOrdinal("blnInterest")),
                                blnAPOrders = reader.GetBoolean(reader.GetOrdinal("blnAPOrders")),
                                blnAPReq = reader.GetBoolean(reader.GetOrdinal("blnAPReq")),
                                blnAROrders = reader.GetBoolean(reader.GetOrdinal("blnAROrders")),
                                blnARQuotes = reader.GetBoolean(reader.GetOrdinal("blnARQuotes")),
                                blnARQuSys = reader.GetBoolean(reader.GetOrdinal("blnARQuSys")),
                                blnWHStPick = reader.GetBoolean(reader.GetOrdinal("blnWHStPick")),
                                blnInvBrowser = reader.GetBoolean(reader.GetOrdinal("blnInvBrowser")),
                                blnWHShp = reader.GetBoolean(reader.GetOrdinal("blnWHShp")),
                                blnWHPrPack = reader.GetBoolean(reader.GetOrdinal("blnWHPrPack")),
                                blnWHCont = reader.GetBoolean(reader.GetOrdinal("blnWHCont")),
                                blnWHMani = reader.GetBoolean(reader.GetOrdinal("blnWHMani")),
                                blnWHShBrow = reader.GetBoolean(reader.GetOrdinal("blnWHShBrow")),
                                blnJobCost = reader.GetBoolean(reader.GetOrdinal("blnJobCost")),
                                blnDept = reader.GetBoolean(reader.GetOrdinal("blnDept")),
                                blnSubLedger = reader.GetBoolean(reader.GetOrdinal("blnSubLedger")),
                                blnCLetters = reader.GetBoolean(reader.GetOrdinal("blnCLetters")),
                                blnTop20 = reader.GetBoolean(reader.GetOrdinal("blnTop20")),
                                blnTransTab = reader.GetBoolean(reader.GetOrdinal("blnTransTab")),
                                blnRecPayJournal = reader.GetBoolean(reader.GetOrdinal("blnRecPayJournal")),
                                blnARCats = reader.GetBoolean(reader.GetOrdinal("blnARCats")),
                                blnInvDiscMatrix = reader.GetBoolean(reader.GetOrdinal("blnInvDiscMatrix")),
                                blnARBlockDesc = reader.GetBoolean(reader.GetOrdinal("blnARBlockDesc")),
                                blnARBlockUnit = reader.GetBoolean(reader.GetOrdinal("blnARBlockUnit")),
                                blnARBlockDiscount = reader.GetBoolean(reader.GetOrdinal("blnARBlockDiscount")),
                                blnAPBlockDesc = reader.GetBoolean(reader.GetOrdinal("blnAPBlockDesc")),
                                blnAPBlockUnit = reader.GetBoolean(reader.GetOrdinal("blnAPBlockUnit")),
                                blnAPBlockDiscount = reader.GetBoolean(reader.GetOrdinal("blnAPBlockDiscount")),
                                blnWHDelDriver = reader.GetBoolean(reader.GetOrdinal("blnWHDelDriver")),
                                blnWHDelVehicle = reader.GetBoolean(reader.GetOrdinal("blnWHDelVehicle")),
                                blnWHDelRoute = reader.GetBoolean(reader.GetOrdinal("blnWHDelRoute")),
                                blnARCreditRequests = reader.GetBoolean(reader.GetOrdinal("blnARCreditRequests")),
                                blnBITab = reader.GetBoolean(reader.GetOrdinal("blnBITab")),
                                blnBICubeAdd = reader.GetBoolean(reader.GetOrdinal("blnBICubeAdd")),
                                blnBICubeEdit = reader.GetBoolean(reader.GetOrdinal("blnBICubeEdit")),
                                blnBICubeDelete = reader.GetBoolean(reader.GetOrdinal("blnBICubeDelete")),
                                blnBIViewAdd = reader.GetBoolean(reader.GetOrdinal("blnBIViewAdd")),
                                blnBIViewEdit = reader.GetBoolean(reader.GetOrdinal("blnBIViewEdit")),
                                blnBIViewDelete = reader.GetBoolean(reader.GetOrdinal("blnBIViewDelete")),
                                blnARSendPricelists = reader.GetBoolean(reader.GetOrdinal("blnARSendPricelists")),
                                blnInvNumConv = reader.GetBoolean(reader.GetOrdinal("blnInvNumConv")),
                                blnInvSerialTypes = reader.GetBoolean(reader.GetOrdinal("blnInvSerialTypes")),
                                blnAPCats = reader.GetBoolean(reader.GetOrdinal("blnAPCats")),
                                blnARPrintPreview = reader.GetBoolean(reader.GetOrdinal("blnARPrintPreview")),
                                blnARCNChangesAllowed = reader.GetBoolean(reader.GetOrdinal("blnARCNChangesAllowed")),
                                blnARPriceChangeAllowed = reader.GetBoolean(reader.GetOrdinal("blnARPriceChangeAllowed")),
                                blnAPDNChangesAllowed = reader.GetBoolean(reader.GetOrdinal("blnAPDNChangesAllowed")),
                                blnARInvoiceAdjAllowed = reader.GetBoolean(reader.GetOrdinal("blnARInvoiceAdjAllowed")),
                                blnARAllowCreditNotesAndRequestItems = reader.GetBoolean(reader.GetOrdinal("blnARAllowCreditNotesAndRequestItems")),
                                blnAPPaymentApprovals = reader.GetBoolean(reader.GetOrdinal("blnAPPaymentApprovals")),
                                blnInvForecasting = reader.GetBoolean(reader.GetOrdinal("blnInvForecasting")),
                                blnInvBarcode = reader.GetBoolean(reader.GetOrdinal("blnInvBarcode")),
                                blnInvItemCostUpdater = reader.GetBoolean(reader.GetOrdinal("blnInvItemCostUpdater")),
                                blnInvItemRenaming = reader.GetBoolean(reader.GetOrdinal("blnInvItemRenaming")),
                                blnAPECOMSettings = reader.GetBoolean(reader.GetOrdinal("blnAPECOMSettings")),
                                blnAPShowStatsOnDocs = reader.GetBoolean(reader.GetOrdinal("blnAPShowStatsOnDocs")),
                                blnARShowStatsOnDocs = reader.GetBoolean(reader.GetOrdinal("blnARShowStatsOnDocs")),
                                blnGLOpenItemAlloc = reader.GetBoolean(reader.GetOrdinal("blnGLOpenItemAlloc")),
                                blnGLLR = reader.GetBoolean(reader.GetOrdinal("blnGLLR")),
                                blnGLLRFin = reader.GetBoolean(reader.GetOrdinal("blnGLLRFin")),
                                blnGLLRFinBalSheetStd = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinBalSheetStd")),
                                blnGLLRFinBalSheetComp = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinBalSheetComp")),
                                blnGLLRFinIncomeStd = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinIncomeStd")),
                                blnGLLRFinIncomeComp = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinIncomeComp")),
                                blnGLLRFinIncomeMulti = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinIncomeMulti")),
                                blnGLLRFinIncomeGP = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinIncomeGP")),
                                blnGLLRFinIncomeMini = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinIncomeMini")),
                                blnGLLRFinTrialBal = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinTrialBal")),
                                blnGLLRFinPerMovement = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinPerMovement")),
                                blnGLLRFinMultiCompany = reader.GetBoolean(reader.GetOrdinal("blnGLLRFinMultiCompany")),
                                blnGLLRTran = reader.GetBoolean(reader.GetOrdinal("blnGLLRTran")),
                                blnGLLRTranLedger = reader.GetBoolean(reader.GetOrdinal("blnGLLRTranLedger")),
                                blnGLLRTranEntryType = reader.GetBoolean(reader.GetOrdinal("blnGLLRTranEntryType")),
                                blnGLLRTranTax = reader.GetBoolean(reader.GetOrdinal("blnGLLRTranTax")),
                                blnGLLRTranDocTran = reader.GetBoolean(reader.GetOrdinal("blnGLLRTranDocTran")),
                                blnGLLRBudgets = reader.GetBoolean(reader.GetOrdinal("blnGLLRBudgets")),
                                blnGLLRBudgetsAmounts = reader.GetBoolean(reader.GetOrdinal("blnGLLRBudgetsAmounts")),
                                blnGLLRBudgetsCompIncome = reader.GetBoolean(reader.GetOrdinal("blnGLLRBudgetsCompIncome")),
                                blnGLLRBudgetsCompIncomeF = reader.GetBoolean(reader.GetOrdinal("blnGLLRBudgetsCompIncomeF")),
                                blnGLLRBudgetsCompBalSheet = reader.GetBoolean(reader.GetOrdinal("blnGLLRBudgetsCompBalSheet")),
                                blnGLLRDept = reader.GetBoolean(reader.GetOrdinal("blnGLLRDept")),
                                blnGLLRDeptBalSheetStd = reader.GetBoolean(reader.GetOrdinal("blnGLLRDeptBalSheetStd")),
                                blnGLLRDeptIncomeStd = reader.GetBoolean(reader.GetOrdinal("blnGLLRDeptIncomeStd")),
                                blnGLLRDeptIncomeComp = reader.GetBoolean(reader.GetOrdinal("blnGLLRDeptIncomeComp")),
                                blnGLLRDeptTrialBal = reader.GetBoolean(reader.GetOrdinal("blnGLLRDeptTrialBal")),
                                blnGLLRDeptLedger = reader.GetBoolean(reader.GetOrdinal("blnGLLRDeptLedger")),
                                blnGLLRDeptBudgetAmounts = reader.GetBoolean(reader.GetOrdinal("blnGLLRDeptBudgetAmounts")),
                                blnGLLRDeptCompIncome = reader.GetBoolean(reader.GetOrdinal("blnGLLRDeptCompIncome")),
                                blnGLLRLists = reader.GetBoolean(reader.GetOrdinal("blnGLLRLists")),
                                blnGLLRListsAccounts = reader.GetBoolean(reader.GetOrdinal("blnGLLRListsAccounts")),
                                blnGLLRListsAccountSets = reader.GetBoolean(reader.GetOrdinal("blnGLLRListsAccountSets")),
                                blnGLLRListsJournalCodes = reader.GetBoolean(reader.GetOrdinal("blnGLLRListsJournalCodes")),
                                blnGLCR = reader.GetBoolean(reader.GetOrdinal("blnGLCR")),
                                blnGLCRFin = reader.GetBoolean(reader.GetOrdinal("blnGLCRFin")),
                                blnGLCRFinIncome = reader.GetBoolean(reader.GetOrdinal("blnGLCRFinIncome")),
                                blnGLCRFinIncomeMulti = reader.GetBoolean(reader.GetOrdinal("blnGLCRFinIncomeMulti")),
                                blnGLCRTran = reader.GetBoolean(reader.GetOrdinal("blnGLCRTran")),
                                blnGLCRTranAlloc = reader.GetBoolean(reader.GetOrdinal("blnGLCRTranAlloc")),
                                blnGLCRTranAllocMissing = reader.GetBoolean(reader.GetOrdinal("blnGLCRTranAllocMissing")),
                                blnGLCRBudget = reader.GetBoolean(reader.GetOrdinal("blnGLCRBudget")),
                                blnGLCRBudgetCompBudget = reader.GetBoolean(reader.GetOrdinal("blnGLCRBudgetCompBudget")),
                                blnGLCRLists = reader.GetBoolean(reader.GetOrdinal("blnGLCRLists")),
                                blnGLCRListsProfitCenters = reader.GetBoolean(reader.GetOrdinal("blnGLCRListsProfitCenters")),
                                blnAPPR = reader.GetBoolean(reader.GetOrdinal("blnAPPR")),
                                blnAPPRFin = reader.GetBoolean(reader.GetOrdinal("blnAPPRFin")),
                                blnAPPRFinVendorAged = reader.GetBoolean(reader.GetOrdinal("blnAPPRFinVendorAged")),
                                blnAPPRTran = reader.GetBoolean(reader.GetOrdinal("blnAPPRTran")),
                                blnAPPRTranVendorPurchases = reader.GetBoolean(reader.GetOrdinal("blnAPPRTranVendorPurchases")),
                                blnAPPRTranPendingPurchaseOrders = reader.GetBoolean(reader.GetOrdinal("blnAPPRTranPendingPurchaseOrders")),
                                blnAPPRTranPendingPurchaseReq = reader.GetBoolean(reader.GetOrdinal("blnAPPRTranPendingPurchaseReq")),
                                blnAPPRTranVendorTran = reader.GetBoolean(reader.GetOrdinal("blnAPPRTranVendorTran")),
                                blnAPPRLists = reader.GetBoolean(reader.GetOrdinal("blnAPPRLists")),
                                blnAPPRListsVendors = reader.GetBoolean(reader.GetOrdinal("blnAPPRListsVendors")),
                                blnAPPRListsContacts = reader.GetBoolean(reader.GetOrdinal("blnAPPRListsContacts")),
                                blnARRR = reader.GetBoolean(reader.GetOrdinal("blnARRR")),
                                blnARRRFin = reader.GetBoolean(reader.GetOrdinal("blnARRRFin")),
                                blnARRRFinCustAged = reader.GetBoolean(reader.GetOrdinal("blnARRRFinCustAged")),
                                blnARRRFinCallSheet = reader.GetBoolean(reader.GetOrdinal("blnARRRFinCallSheet")),
                                blnARRRFinCustStatements = reader.GetBoolean(reader.GetOrdinal("blnARRRFinCustStatements")),
                                blnARRRFinSalesStatements = reader.GetBoolean(reader.GetOrdinal("blnARRRFinSalesStatements")),
                                blnARRRFinInvoiceGP = reader.GetBoolean(reader.GetOrdinal("blnARRRFinInvoiceGP")),
                                blnARRRFinCustProfiability = reader.GetBoolean(reader.GetOrdinal("blnARRRFinCustProfiability")),
                                blnARRRFinCustSalesTargets = reader.GetBoolean(reader.GetOrdinal("blnARRRFinCustSalesTargets")),
                                blnARRRFinCustSalesTrends = reader.GetBoolean(reader.GetOrdinal("blnARRRFinCustSalesTrends")),
                                blnARRRFinSPPerf = reader.GetBoolean(reader.GetOrdinal("blnARRRFinSPPerf")),
                                blnARRRFinSPTargets = reader.GetBoolean(reader.GetOrdinal("blnARRRFinSPTargets")),
                                blnARRRTran = reader.GetBoolean(reader.GetOrdinal("blnARRRTran")),
                                blnARRRTranCustSales = reader.GetBoolean(reader.GetOrdinal("blnARRRTranCustSales")),
                                blnARRRTranSPSales = reader.GetBoolean(reader.GetOrdinal("blnARRRTranSPSales")),
                                blnARRRTranSPMissing = reader.GetBoolean(reader.GetOrdinal("blnARRRTranSPMissing")),
                                blnARRRTranInvoiceDocs = reader.GetBoolean(reader.GetOrdinal("blnARRRTranInvoiceDocs")),
                                blnARRRTranCashUp = reader.GetBoolean(reader.GetOrdinal("blnARRRTranCashUp")),
                                blnARRRTranPendingSalesOrders = reader.GetBoolean(reader.GetOrdinal("blnARRRTranPendingSalesOrders")),
                                blnARRRTranClosedSalesOrders = reader.GetBoolean(reader.GetOrdinal("blnARRRTranClosedSalesOrders")),
                                blnARRRTranCredits = reader.GetBoolean(reader.GetOrdinal("blnARRRTranCredits")),
                                blnARRRTranCustTran = reader.GetBoolean(reader.GetOrdinal("blnARRRTranCustTran")),
                                blnARRRTranOpenQuotes = reader.GetBoolean(reader.GetOrdinal("blnARRRTranOpenQuotes")),
                                blnARRRLists = reader.GetBoolean(reader.GetOrdinal("blnARRRLists")),
                                blnARRRListsPricelist = reader.GetBoolean(reader.GetOrdinal("blnARRRListsPricelist")),
                                blnARRRListsCustomers = reader.GetBoolean(reader.GetOrdinal("blnARRRListsCustomers")),
                                blnARRRListsSalesPersons = reader.GetBoolean(reader.GetOrdinal("blnARRRListsSalesPersons")),
                                blnARRRListsContactsList = reader.GetBoolean(reader.GetOrdinal("blnARRRListsContactsList")),
                                blnIR = reader.GetBoolean(reader.GetOrdinal("blnIR")),
                                blnIRFin = reader.GetBoolean(reader.GetOrdinal("blnIRFin")),
                                blnIRFinInvAged = reader.GetBoolean(reader.GetOrdinal("blnIRFinInvAged")),
                                blnIRFinInvValuation = reader.GetBoolean(reader.GetOrdinal("blnIRFinInvValuation")),
                                blnIRFinLocSum = reader.GetBoolean(reader.GetOrdinal("blnIRFinLocSum")),
                                blnIRFinInvLoc = reader.GetBoolean(reader.GetOrdinal("blnIRFinInvLoc")),
                                blnIRFinInvBin = reader.GetBoolean(reader.GetOrdinal("blnIRFinInvBin")),
                                blnIRFinQuantity = reader.GetBoolean(reader.GetOrdinal("blnIRFinQuantity")),
                                blnIRFinQuantityLoc = reader.GetBoolean(reader.GetOrdinal("blnIRFinQuantityLoc")),
                                blnIRFinInvSalesTargets = reader.GetBoolean(reader.GetOrdinal("blnIRFinInvSalesTargets")),
                                blnIRTran = reader.GetBoolean(reader.GetOrdinal("blnIRTran")),
                                blnIRTranInvSales = reader.GetBoolean(reader.GetOrdinal("blnIRTranInvSales")),
                                blnIRTranInvTran = reader.GetBoolean(reader.GetOrdinal("blnIRTranInvTran")),
                                blnIRTranInvLedger = reader.GetBoolean(reader.GetOrdinal("blnIRTranInvLedger")),
                                blnIRTranInvLedgerLoc = reader.GetBoolean(reader.GetOrdinal("blnIRTranInvLedgerLoc")),
                                blnIRTranNegInvCorrections = reader.GetBoolean(reader.GetOrdinal("blnIRTranNegInvCorrections")),
                                blnIRTranPricelistChangeLog = reader.GetBoolean(reader.GetOrdinal("blnIRTranPricelistChangeLog")),
                                blnIRTranSegInvMovement = reader.GetBoolean(reader.GetOrdinal("blnIRTranSegInvMovement")),
                                blnIRTranSegInvSales = reader.GetBoolean(reader.GetOrdinal("blnIRTranSegInvSales")),
                                blnIRTranSerializedItemTracking = reader.GetBoolean(reader.GetOrdinal("blnIRTranSerializedItemTracking")),
                                blnIRLists = reader.GetBoolean(reader.GetOrdinal("blnIRLists")),
                                blnIRListsPricing = reader.GetBoolean(reader.GetOrdinal("blnIRListsPricing")),
                                blnIRListsInventory = reader.GetBoolean(reader.GetOrdinal("blnIRListsInventory")),
                                blnIRListsStockCountSheets = reader.GetBoolean(reader.GetOrdinal("blnIRListsStockCountSheets")),
                                blnIRListsAdjustments = reader.GetBoolean(reader.GetOrdinal("blnIRListsAdjustments")),
                                blnWR = reader.GetBoolean(reader.GetOrdinal("blnWR")),
                                blnWROrders = reader.GetBoolean(reader.GetOrdinal("blnWROrders")),
                                blnWROrdersPendingPurchaseOrders = reader.GetBoolean(reader.GetOrdinal("blnWROrdersPendingPurchaseOrders")),
                                blnWROrdersPendingSalesOrders = reader.GetBoolean(reader.GetOrdinal("blnWROrdersPendingSalesOrders")),
                                blnPOSR = reader.GetBoolean(reader.GetOrdinal("blnPOSR")),
                                blnPOSRFin = reader.GetBoolean(reader.GetOrdinal("blnPOSRFin")),
                                blnPOSRFinDrawerClosing = reader.GetBoolean(reader.GetOrdinal("blnPOSRFinDrawerClosing")),
                                blnPOSRFinCashierVariance = reader.GetBoolean(reader.GetOrdinal("blnPOSRFinCashierVariance")),
                                blnPOSRLists = reader.GetBoolean(reader.GetOrdinal("blnPOSRLists")),
                                blnPOSRListsCashDrawers = reader.GetBoolean(reader.GetOrdinal("blnPOSRListsCashDrawers")),
                                blnBR = reader.GetBoolean(reader.GetOrdinal("blnBR")),

                                blnBRProj = reader.GetBoolean(reader.GetOrdinal("blnBRProj")),
                                blnBRProjTender = reader.GetBoolean(reader.GetOrdinal("blnBRProjTender")),
                                blnBRProjAlloc = reader.GetBoolean(reader.GetOrdinal("blnBRProjAlloc")),
                                blnBRProjMissingAllow = reader.GetBoolean(reader.GetOrdinal("blnBRProjMissingAllow")),
                                blnBRProjSalesMatrix = reader.GetBoolean(reader.GetOrdinal("blnBRProjSalesMatrix")),
                                blnBRProjPurchMatrix = reader.GetBoolean(reader.GetOrdinal("blnBRProjPurchMatrix")),
                                blnBRProjCombinedMatrix = reader.GetBoolean(reader.GetOrdinal("blnBRProjCombinedMatrix")),
                                blnBRProjActvsBudget = reader.GetBoolean(reader.GetOrdinal("blnBRProjActvsBudget")),

                                blnBRAdmin = reader.GetBoolean(reader.GetOrdinal("blnBRAdmin")),
                                blnBRAdminHistory = reader.GetBoolean(reader.GetOrdinal("blnBRAdminHistory")),

                                blnSMSRLog = reader.GetBoolean(reader.GetOrdinal("blnSMSRLog")),
                                blnGLJournalReports = reader.GetBoolean(reader.GetOrdinal("blnGLJournalReports")),
                                blnGLTransactionReports = reader.GetBoolean(reader.GetOrdinal("blnGLTransactionReports")),
                                blnAPPaymentsReports = reader.GetBoolean(reader.GetOrdinal("blnAPPaymentsReports")),
                                blnAPTransactionsReports = reader.GetBoolean(reader.GetOrdinal("blnAPTransactionsReports")),
                                blnARReceiptsReports = reader.GetBoolean(reader.GetOrdinal("blnARReceiptsReports")),
                                blnARTransactionsReports = reader.GetBoolean(reader.GetOrdinal("blnARTransactionsReports")),
                                blnISalesReports = reader.GetBoolean(reader.GetOrdinal("blnISalesReports")),
                                blnITransactionsReports = reader.GetBoolean(reader.GetOrdinal("blnITransactionsReports")),
                                blnSMSR = reader.GetBoolean(reader.GetOrdinal("blnSMSR")),
                                blnFHQCanApprove = reader.GetBoolean(reader.GetOrdinal("blnFHQCanApprove")),
                                blnFHQCreatePurchaseOrder = reader.GetBoolean(reader.GetOrdinal("blnFHQCreatePurchaseOrder")),
                                blnARViewMarginPercentage = reader.GetBoolean(reader.GetOrdinal("blnARViewMarginPercentage")),
                                blnAPPendingPayApprovals = reader.GetBoolean(reader.GetOrdinal("blnAPPendingPayApprovals")),
                                blnGLLRTranCashBook = reader.GetBoolean(reader.GetOrdinal("blnGLLRTranCashBook")),
                                blnAPPRTranVendAccrual = reader.GetBoolean(reader.GetOrdinal("blnAPPRTranVendAccrual")),
                                blnIRListsItemWhereUsed = reader.GetBoolean(reader.GetOrdinal("blnIRListsItemWhereUsed")),
                                blnIRTranBillOfMaterials = reader.GetBoolean(reader.GetOrdinal("blnIRTranBillOfMaterials")),
                                blnAPBulkRFQ = reader.GetBoolean(reader.GetOrdinal("blnAPBulkRFQ")),
                                blnInvProdSchedule = reader.GetBoolean(reader.GetOrdinal("blnInvProdSchedule")),
                                blnIRListsProductionSchedule = reader.GetBoolean(reader.GetOrdinal("blnIRListsProductionSchedule")),
                                blnAPPRTranBulkRFQ = reader.GetBoolean(reader.GetOrdinal("blnAPPRTranBulkRFQ")),
                                blnRecReceiptsReversal = reader.GetBoolean(reader.GetOrdinal("blnRecReceiptsReversal")),
                                blnARRRTranSalesSummary = reader.GetBoolean(reader.GetOrdinal("blnARRRTranSalesSummary")),
                                blnDashMain = reader.GetBoolean(reader.GetOrdinal("blnDashMain")),
                                blnDashAR = reader.GetBoolean(reader.GetOrdinal("blnDashAR")),
                                blnARChangeCustOnSO = reader.GetBoolean(reader.GetOrdinal("blnARChangeCustOnSO")),
                                blnARChangeCustOnSQ = reader.GetBoolean(reader.GetOrdinal("blnARChangeCustOnSQ")),
                                blnAPOrdersRemove = reader.GetBoolean(reader.GetOrdinal("blnAPOrdersRemove")),
                                blnAPReqRemove = reader.GetBoolean(reader.GetOrdinal("blnAPReqRemove")),
                                blnAROrdersRemove = reader.GetBoolean(reader.GetOrdinal("blnAROrdersRemove")),
                                blnARQuotesRemove = reader.GetBoolean(reader.GetOrdinal("blnARQuotesRemove")),
                                blnARCreditRequestsRemove = reader.GetBoolean(reader.GetOrdinal("blnARCreditRequestsRemove")),
                                blnAPBlockTax = reader.GetBoolean(reader.GetOrdinal("blnAPBlockTax")),
                                blnARBlockTax = reader.GetBoolean(reader.GetOrdinal("blnARBlockTax")),
                                blnAPBulkRFQRemove = reader.GetBoolean(reader.GetOrdinal("blnAPBulkRFQRemove")),
                                blnARQuSysRemove = reader.GetBoolean(reader.GetOrdinal("blnARQuSysRemove")),
                                blnWHStPickRemove = reader.GetBoolean(reader.GetOrdinal("blnWHStPickRemove")),
                                blnWHRecRemove = reader.GetBoolean(reader.GetOrdinal("blnWHRecRemove")),
                                blnWHShpRemove = reader.GetBoolean(reader.GetOrdinal("blnWHShpRemove")),
                                blnWHContRemove = reader.GetBoolean(reader.GetOrdinal("blnWHContRemove")),
                                blnARMatrixType = reader.GetBoolean(reader.GetOrdinal("blnARMatrixType")),
                                blnARMatrixTypeEdit = reader.GetBoolean(reader.GetOrdinal("blnARMatrixTypeEdit")),
                                blnARMatrixTypeRemove = reader.GetBoolean(reader.GetOrdinal("blnARMatrixTypeRemove")),
                                blnIRTranInvEfficiency = reader.GetBoolean(reader.GetOrdinal("blnIRTranInvEfficiency")),
                                blnInvLotNumExpiryDates = reader.GetBoolean(reader.GetOrdinal("blnInvLotNumExpiryDates")),
                                blnARRRTranMatrixTypeChangeLog = reader.GetBoolean(reader.GetOrdinal("blnARRRTranMatrixTypeChangeLog")),
                                blnInvBulkLabelPrinting = reader.GetBoolean(reader.GetOrdinal("blnInvBulkLabelPrinting")),
                                bitInvVoucher = reader.GetBoolean(reader.GetOrdinal("bitInvVoucher")),
                                blnInvShowItemCost = reader.GetBoolean(reader.GetOrdinal("blnInvShowItemCost")),
                                bitInvWebstoreSync = reader.GetBoolean(reader.GetOrdinal("bitInvWebstoreSync")),
                                strSalesName = General.SafeGetString(reader, reader.GetOrdinal("strSalesName")),
                                intARDept = General.SafeGetInt32(reader, reader.GetOrdinal("intARDept")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intARDept")),
                                intAPDept = General.SafeGetInt32(reader, reader.GetOrdinal("intAPDept")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAPDept")),
                                bitARVoucerReprint = reader.GetBoolean(reader.GetOrdinal("bitARVoucerReprint")),
                                blnARChangeDocInfo = reader.GetBoolean(reader.GetOrdinal("blnARChangeDocInfo")),
                                blnAPChangeDocInfo = reader.GetBoolean(reader.GetOrdinal("blnAPChangeDocInfo")),
                                blnFADepreciateAsset = reader.GetBoolean(reader.GetOrdinal("blnFADepreciateAsset")),
                                blnFAAssets = reader.GetBoolean(reader.GetOrdinal("blnFAAssets")),
                                blnFAAssetTypes = reader.GetBoolean(reader.GetOrdinal("blnFAAssetTypes")),
                                blnFADepreciationMethods = reader.GetBoolean(reader.GetOrdinal("blnFADepreciationMethods")),
                                blnFACostTypes = reader.GetBoolean(reader.GetOrdinal("blnFACostTypes")),
                                blnFADisposalMethods = reader.GetBoolean(reader.GetOrdinal("blnFADisposalMethods")),
                                blnFAR = reader.GetBoolean(reader.GetOrdinal("blnFAR")),
                                blnFARSummary = reader.GetBoolean(reader.GetOrdinal("blnFARSummary")),
                                blnFARAssetListing = reader.GetBoolean(reader.GetOrdinal("blnFARAssetListing")),
                                blnFARDisposals = reader.GetBoolean(reader.GetOrdinal("blnFARDisposals")),
                                blnFARDepreciationListing = reader.GetBoolean(reader.GetOrdinal("blnFARDepreciationListing")),
                                blnFARAssetPurchases = reader.GetBoolean(reader.GetOrdinal("blnFARAssetPurchases")),
                                blnFARAssetEfficiency = reader.GetBoolean(reader.GetOrdinal("blnFARAssetEfficiency")),
                                blnIRListsInvIntReq = reader.GetBoolean(reader.GetOrdinal("blnIRListsInvIntReq")),
                                blnFAAssetsDisposal = reader.GetBoolean(reader.GetOrdinal("blnFAAssetsDisposal")),
                                blnFAAssetsLocations = reader.GetBoolean(reader.GetOrdinal("blnFAAssetsLocations")),
                                blnFARAssetRegister = reader.GetBoolean(reader.GetOrdinal("blnFARAssetRegister")),
                                blnDashAP = reader.GetBoolean(reader.GetOrdinal("blnDashAP")),
                                blnDashInventory = reader.GetBoolean(reader.GetOrdinal("blnDashInventory")),
                                blnDashWarehouse = reader.GetBoolean(reader.GetOrdinal("blnDashWarehouse")),
                                blnDashBusiness = reader.GetBoolean(reader.GetOrdinal("blnDashBusiness"))
                            };

                            // The item is added only after its object initializer has run to the
                            // end. A row that throws partway through, for example on a NULL bit
                            // column or a missing column name, is never added. That exception also
                            // leaves the loop and goes to the catch block, so none of the rows
                            // gathered so far are returned. Rows are appended in read order, so
                            // the list keeps the ordering the procedure used for its result set.
                            results.Add(item);
                        }

                        // Closing the reader here frees the connection from the open result set
                        // before the command and connection are disposed by their using blocks.
                        // This step is reached only after Read has returned false, so every row of
                        // the first result set has been consumed before the close. On an exception
                        // inside the loop, control jumps straight to the catch and this line is
                        // skipped.
                        reader.Close();
                        // Setting the local to null drops this method's reference to the closed
                        // reader. Nothing after this line reads it, and the method returns on the
                        // next statement. The reader cannot be used again after Close in any case,
                        // so this line only clears the local variable and does not change the data
                        // that the method returns.
                        reader = null;

                        // Returning from inside both using blocks still disposes the command and
                        // then the connection before control reaches the caller. The list itself
                        // holds only plain User objects whose values were copied out of the
                        // reader, so it does not depend on the reader or connection staying open.
                        // That is why the list can safely outlive the connection it was read
                        // through.
                        return results;
                    }
                }
            }
            catch (Exception ex)
            {
                // General.CloseConnection is called with no arguments, so it acts on whatever
                // state General keeps, not on the local conn variable. The using block around conn
                // has already been left by the time this runs, so the local connection is disposed
                // whether or not this call does anything more. This call runs for every exception
                // type, including a failure inside OpenConnection itself, before the exception is
                // passed on.
                General.CloseConnection();
                // The caught exception is thrown again, so callers see the same exception object
                // and no result value. There is no fallback here: the method either returns the
                // full list or throws. Code that calls Users_SelectAll must handle exceptions
                // itself if it wants to recover from a database failure or from a procedure whose
                // columns no longer match the names read above.
                throw ex;
            }
        }
        #endregion
    }
}
