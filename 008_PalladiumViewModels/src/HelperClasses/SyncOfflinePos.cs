/*
 * Runs background synchronisation between a POS terminal that can work offline and its main server
 * database. A push timer drains the terminal's offline queues (drawer actions, drawer user
 * changes, customers, orders, quotes, lay-bys, receipts and invoices) to the server. A download
 * timer pulls reference tables and open lay-bys back into the terminal. Repositories built without
 * a connection string read and mark the terminal's queues. Those built from MakeConnectionString
 * with the decrypted server settings do the server work. Each queued row is deserialised from
 * JSON, renumbered if needed, sent, then marked synced or given an error record, and invoice or
 * order rows may trigger a PDF email to the customer.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Text;
using System.Xml;
using System.Threading;
using NorreLio.Palladium.Common.Tax;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities.PointOfSale;
using Palladium.Common.Shared;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.CommonAccessTools;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using System.Transactions;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.PageReportModel;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Export.Pdf.Page;

namespace Palladium.ViewModels.HelperClasses
{
    public class SyncOfflinePos : BaseViewModel
    {
        /// <summary>
        /// Current push task. SyncTaskProcess replaces it only when it is null or completed, so a
        /// timer tick that fires while a push is still running does not start a second one.
        /// </summary>
        public Task syncTask;
        /// <summary>
        /// Current download task, guarded the same way by GetServerDataTaskProcess, so
        /// reference-table downloads from successive timer ticks do not overlap.
        /// </summary>
        public Task getServerDataTask;
        /// <summary>
        /// Current open lay-by download task, guarded by SyncOpenLaybyDataTaskProcess in the same
        /// null-or-completed way as the other two task fields.
        /// </summary>
        public Task syncOpenLaybyDataTask;
        private object objSyncLock = new object();
        private object objReceiptsLock = new object();
        private object objSyncOrderAndQuoteLock = new object();
        /// <summary>
        /// Taken by GetServerDataProcess, so a startup download from SyncOnStart and a timer
        /// download on the same instance run one after the other instead of writing the same tables
        /// at once.
        /// </summary>
        private object objDownloadDataLock = new object();
        private object objSyncCustomerDataLock = new object();
        private object objSyncCustomerTransDtDataLock = new object();
        /// <summary>
        /// Customer exemption list, rebuilt for every queued document from the customer's tax names
        /// and passed by reference into every tax line built for that document.
        /// </summary>
        public clTaxExemptions CustomerExemptions;
        /// <summary>
        /// Output tax codes, recreated for each sales line on the shared connection; when
        /// TaxNotSetup is true, no tax object is attached to the line.
        /// </summary>
        private clTaxCodes oTaxCodes;
        /// <summary>
        /// Shared SQL connection used only for building tax codes. GetConnection opens it on first
        /// use and reopens it when closed, and nothing in this class closes it.
        /// </summary>
        public SqlConnection connect;
        /// <summary>
        /// Push timer. It is static, so it belongs to the type rather than to one instance, and
        /// StartSync only creates it when the global sync instance counter is still zero.
        /// </summary>
        public static Timer _timer;
        /// <summary>
        /// Download timer, created in StartSync next to the push timer. Its period is
        /// ServerDataDownloadPeriod minutes.
        /// </summary>
        public Timer _getServerDataTimer;
        /// <summary>
        /// Cached result of the product version comparison. It gates every timer push and download,
        /// and CheckTerminalDatabaseVersion refreshes it only while a check is pending.
        /// </summary>
        public bool IsValidTerminalDatabaseVersion;
        /// <summary>
        /// Minutes between server downloads, read from the terminal database in the constructor.
        /// StartSync replaces zero, including the value left after a failed read, with 30.
        /// </summary>
        public int ServerDataDownloadPeriod;
        /// <summary>
        /// Set when the version check ran with no connection, so CheckTerminalDatabaseVersion knows
        /// to repeat the check on a later tick instead of trusting the cached true.
        /// </summary>
        private bool isVersionCheckPending;
        /// <summary>
        /// Tables that SyncOnStart limits a startup download to. Their names are matched against
        /// the server's list of sync tables.
        /// </summary>
        private string[] StartupTables = { "tblCompany", "tblUsers", "tblPOSDrsGroup", "tblCoOpts", "tblCustomers","tblPOSDr", "tblPOSDrs", "tblPOSDrTenderTypes" };
        /// <summary>
        /// Tables always downloaded in full, with a 50000-row page and without the last-sync-date
        /// filter, in GetServerDataProcess.
        /// </summary>
        private string[] AllDataSyncTables = { "tblPOSDrTenderTypes", "tblInvCatSec", "tblDiscountMatrix", "tblProfileMenu", "tblProfileMenuItems", "tblPricelistsCatBuyout", "tblPOSDrs","tblAccountsLY","tblAccountsSec" };
        /// <summary>
        /// Server name, database, user and password, decrypted in BindServerDetails. When it is
        /// null, every push and download method skips its work.
        /// </summary>
        private Palladium.Entities.PointOfSale.TerminalServerConfiguration objTerminalServerConfiguration;
        POSDashboardDB _posDashboardDB;
        CommonAccessDB _commonAccessDB;
        TerminalSetupDB _terminalSetupDB;
        CustomerDB _customerDB;
        ReceiptsDB _receiptsDB;
        POSDrawersDB _posDrawerDB;
        /// <summary>
        /// The order matters here. BindServerDetails must fill the server settings before
        /// IsValidDatabaseVersion, which needs them to reach the server. The download period is
        /// read last and is only used later by StartSync.
        /// </summary>
        public SyncOfflinePos()
        {
            _posDashboardDB = new POSDashboardDB();
            _commonAccessDB = new CommonAccessDB();
            _terminalSetupDB = new TerminalSetupDB();
            _customerDB = new CustomerDB();
            _receiptsDB = new ReceiptsDB();
            _posDrawerDB = new POSDrawersDB();
            BindServerDetails();
            IsValidTerminalDatabaseVersion = IsValidDatabaseVersion();
            GetOfflinePOSServerDataDownloadPeriod();
        }
        /// <summary>
        /// Starts both timers with a due time of 0, so a push and a download begin at once. The
        /// push then repeats every 45000 ms. The download repeats every 60000 × period ms; for
        /// example, a period of 30 gives 1,800,000 ms. The global counter is set to 1 first, so a
        /// second call, or another instance, creates no further timers.
        /// </summary>
        public void StartSync()
        {
            if (SystemVariables.POSTotalSyncInstance == 0)
            {
                SystemVariables.POSTotalSyncInstance = 1;
                _timer = new Timer(_ =>
                {
                    OnCallBack();
                }, null, 0, 45000);
                // A stored period of zero becomes 30 minutes, and the field itself is updated so
                // later readers see the same value.
                ServerDataDownloadPeriod = ServerDataDownloadPeriod != 0 ? ServerDataDownloadPeriod : 30;
                _getServerDataTimer = new Timer(_ =>
                {
                    GetServerData();
                }, null, 0, 60000 * ServerDataDownloadPeriod);
            }
        }
        /// <summary>
        /// Change(-1, -1) stops both timers from firing again without disposing them. StartSync
        /// does not recreate them afterwards while the global counter stays at 1.
        /// </summary>
        public void StopSync()
        {
            if (_timer != null)
            {
                _timer.Change(-1, -1);
            }
            if (_getServerDataTimer != null)
            {
                _getServerDataTimer.Change(-1, -1);
            }
        }
        /// <summary>
        /// Runs on a timer thread. A push starts only when the network check passes and the
        /// terminal and server product versions match.
        /// </summary>
        private void OnCallBack()
        {
            if (IsServiceAvailable && CheckTerminalDatabaseVersion())
            {
                syncTask = SyncTaskProcess();
            }
        }
        /// <summary>
        /// Runs the same six push steps as the timer, synchronously on the caller's thread, passing
        /// true to the document and invoice steps. Each step catches and logs its own errors, so
        /// true means the gate passed and the steps ran, not that every queued row reached the
        /// server.
        /// </summary>
        public bool ApplyManualSync()
        {
            try
            {
                if (IsServiceAvailable && CheckTerminalDatabaseVersion())
                {
                    this.SyncDrawersData();
                    this.SyncChangeUserData();
                    this.SyncCustomerData();
                    this.SyncDocumentData(true);
                    this.SyncReceiptsData();
                    this.SyncInvoiceData(true);
                    return true;
                }
            }
            catch (Exception ex)
            {
                LogSync("Error in Apply Manual Sync ", ex);
            }
            return false;
        }
        /// <summary>
        /// Step order matters. Drawer actions go first, because invoice, order, quote and lay-by
        /// processing fails when the row's drawer session does not yet exist on the server.
        /// Customers are pushed before the documents that name them. Exceptions while starting the
        /// task are swallowed, and the previous task is returned.
        /// </summary>
        private Task SyncTaskProcess()
        {
            try
            {
                if (syncTask == null)
                {
                    syncTask = Task.Factory.StartNew(() =>
                    {
                        this.SyncDrawersData();
                        this.SyncChangeUserData();
                        this.SyncCustomerData();
                        this.SyncDocumentData();
                        this.SyncReceiptsData();
                        this.SyncInvoiceData();
                    });
                }
                else if (syncTask.IsCompleted)
                {
                    syncTask = Task.Factory.StartNew(() =>
                    {
                        this.SyncDrawersData();
                        this.SyncChangeUserData();
                        this.SyncCustomerData();
                        this.SyncDocumentData();
                        this.SyncReceiptsData();
                        this.SyncInvoiceData();
                    });
                }
            }
            catch (Exception ex) { }
            return syncTask;
        }
        /// <summary>
        /// Prefixes a log message with the current local time in the default culture format and
        /// ends it with a newline, so each call writes one log line.
        /// </summary>
        private string FormatLog(string LogMessage)
        {
            return DateTime.Now + " " + LogMessage + Environment.NewLine;
        }
        /// <summary>
        /// Appends to one log file per day under the roaming application data Palladium\TerminalLog
        /// folder, creating the folder when missing. The file is named from the day, the
        /// abbreviated month name and the four-digit year. The message, the exception and up to two
        /// levels of inner exceptions are written. Any I/O error is swallowed, so logging never
        /// stops a sync.
        /// </summary>
        private void LogSync(string Message, Exception Err)
        {
            string FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium";
            try
            {
                FileName += "\\TerminalLog";
                if (!Directory.Exists(FileName))
                {
                    Directory.CreateDirectory(FileName);
                }
                FileName = FileName + "\\" + DateTime.Now.ToString("ddMMMyyyy") + ".log";
                File.AppendAllText(FileName, FormatLog(Message));
                if (Err != null)
                {
                    File.AppendAllText(FileName, FormatLog(Err.Message));
                    File.AppendAllText(FileName, FormatLog(Err.StackTrace));
                    if (Err.InnerException != null)
                    {
                        File.AppendAllText(FileName, FormatLog(Err.InnerException.Message));
                        File.AppendAllText(FileName, FormatLog(Err.InnerException.StackTrace));
                        if (Err.InnerException.InnerException != null)
                        {
                            File.AppendAllText(FileName, FormatLog(Err.InnerException.InnerException.Message));
                            File.AppendAllText(FileName, FormatLog(Err.InnerException.InnerException.StackTrace));
                        }
                    }
                }
            }
            catch (Exception ex) { }
        }
        /// <summary>
        /// Same daily log file as the other overload, but only the message is written.
        /// IsValidDatabaseVersion uses it for version mismatches, where there is no exception to
        /// record.
        /// </summary>
        private void LogSync(string Message)
        {
            string FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium";
            try
            {
                FileName += "\\TerminalLog";
                if (!Directory.Exists(FileName))
                {
                    Directory.CreateDirectory(FileName);
                }
                FileName = FileName + "\\" + DateTime.Now.ToString("ddMMMyyyy") + ".log";
                File.AppendAllText(FileName, FormatLog(Message));
            }
            catch (Exception ex) { }
        }
        /// <summary>
        /// Pushes queued invoices to the server one row at a time. Each row is deserialised,
        /// renumbered when its number is already present on the server but not as a synced POS
        /// document, given fresh tax line objects, checked for its drawer session and processed on
        /// the server. The row is then marked synced or given an error record. The isForceSync
        /// argument is not read in the body.
        /// </summary>
        private void SyncInvoiceData(bool isForceSync = false)
        {
            try
            {
                // The lock is a shared static object, so a manual sync and a timer push cannot
                // process the invoice queue at the same time, even from different instances.
                lock (SystemVariables.objSyncLock)
                {
                    string XMLPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
                    // Both the terminal setup XML and decrypted server settings are required. The
                    // XML supplies the terminal id used when renumbering.
                    if (File.Exists(XMLPath) && objTerminalServerConfiguration != null)
                    {
                        POSDashboardDB objPOSDashboardDB = new POSDashboardDB(MakeConnectionString(objTerminalServerConfiguration.ServerName, objTerminalServerConfiguration.Database, objTerminalServerConfiguration.UserName, objTerminalServerConfiguration.Password));
                        try
                        {
                            // Refreshes the home currency from the server before any invoice is
                            // sent. SendInvoiceEmail later writes PL_HomeCurrencySymbol into the
                            // report. Failures here are swallowed and the queue is still
                            // processed.
                            IEnumerable<CurrencyEntity> currencies = new ObservableCollection<CurrencyEntity>(objPOSDashboardDB.GetCurrencyList().Result);
                            if (currencies != null && currencies.Count() > 0)
                            {
                                CurrencyEntity selectedCurrency = currencies.Where(x => x.IsHomeCurrency == true).FirstOrDefault();
                                if (selectedCurrency != null)
                                {
                                    SystemVariables.PL_HomeCurrencyCode = selectedCurrency.CurrencyCode;
                                    SystemVariables.PL_HomeCurrencySymbol = selectedCurrency.CurrencySymbol;
                                    SystemVariables.PL_HomeCurrencyName = selectedCurrency.CurrencyName;
                                }
                            }
                            // Copies the server's non-integrated stock option into the global
                            // settings before invoices are processed on the server.
                            CoOptEntity coOptEntity = objPOSDashboardDB.GetAllCompanyOptionsN().Result;
                            if (coOptEntity != null)
                            {
                                SystemVariables.PL_NonIntegratedStock = coOptEntity.NonIntegrated;
                            }
                        }
                        catch (Exception ex) { }
                        // Each queued invoice row has its own try, so one bad row is logged and
                        // left in the queue while the loop goes on with the next row.
                        foreach (var item in _posDashboardDB.GetOfflineInvoiceData())
                        {
                            try
                            {
                                SalesHelperEntity salesHelperEntity = item.InvoiceData.JSONDeserilaize<SalesHelperEntity>();
                                string xRefDocNumber = salesHelperEntity.DocumentNumber;
                                // True means the saved number already exists on the server. The
                                // next check decides whether this row was already pushed or
                                // whether the invoice needs a new number. When this is false, the
                                // document keeps the number it was saved with.
                                bool isNormalDocument = objPOSDashboardDB.CheckDocumentIsAvailable(salesHelperEntity.DocumentNumber, true).Result;
                                if (isNormalDocument)
                                {
                                    // A document already recorded as synced by a POS terminal is
                                    // only marked synced locally, has its optional fields saved
                                    // and is emailed. It is not processed a second time.
                                    if (objPOSDashboardDB.CheckPOSDocumentSynced(salesHelperEntity.DocumentNumber).Result)
                                    {
                                        _posDashboardDB.UpdateOfflineInvoiceDTSyncStatus((int)SyncStatusTypeEnum.Synced, item.Id);
                                        objPOSDashboardDB.SaveOptionalFieldsAutoComplete(salesHelperEntity.AutoCompleteEntity);
                                        SendInvoiceEmail(salesHelperEntity, xRefDocNumber);
                                        continue;
                                    }
                                    // The terminal id is parsed from /TerminalSetup/TerminalId. A
                                    // missing node or a non-numeric value throws into the per-row
                                    // catch, which leaves the row pending.
                                    XmlDocument xmlPosSetting = new XmlDocument();
                                    xmlPosSetting.Load(XMLPath);
                                    int xTerminalNumber = Convert.ToInt32(xmlPosSetting.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalId").InnerText);
                                    NextDocNumbersPosSalesEntity tempNextDocNumbersPosSalesEntity = new NextDocNumbersPosSalesEntity();
                                    // Next-number counters come from the terminal's own store.
                                    // They are copied into the entity so that GetNextDocNumber
                                    // builds the new number from this terminal's sequence.
                                    tempNextDocNumbersPosSalesEntity = _posDashboardDB.GetNextDocNumbersPosSales();
                                    if (tempNextDocNumbersPosSalesEntity != null)
                                    {
                                        salesHelperEntity.NextInvoiceNumber = tempNextDocNumbersPosSalesEntity.NextInvoiceNumber;
                                        salesHelperEntity.NextSONumber = tempNextDocNumbersPosSalesEntity.NextOrderNumber;
                                        salesHelperEntity.NextLBNumber = tempNextDocNumbersPosSalesEntity.NextLBNumber;
                                        salesHelperEntity.NextQuoteNumber = tempNextDocNumbersPosSalesEntity.NextQuoteNumber;
                                        salesHelperEntity.NextCNNumber = tempNextDocNumbersPosSalesEntity.NextCNNumber;
                                        // Only the first element of the returned list is used as
                                        // the new document number. When the call returns null, the
                                        // invoice keeps its saved number.
                                        ArrayList docNumbers = CommonFunctions.GetNextDocNumber(salesHelperEntity, 0, 1, null, true, xTerminalNumber);
                                        if (docNumbers != null)
                                        {
                                            salesHelperEntity.DocumentNumber = Convert.ToString(docNumbers[0]);
                                        }
                                    }
                                }
                                // Both flags are cleared before processing, so the server treats
                                // the row as a new invoice rather than a quote conversion or an
                                // adjustment.
                                salesHelperEntity.IsQuoteToInvoice = false;
                                salesHelperEntity.IsAdjusting = false;
                                // Get Customer Exemption
                                CustomerExemptions = new clTaxExemptions();
                                // Tax names exempt for this customer are loaded into
                                // CustomerExemptions. An empty list leaves it with no exemptions.
                                ObservableCollection<string> TaxName = new ObservableCollection<string>(_commonAccessDB.GetTaxName(salesHelperEntity.CustomerNumber).Result);
                                if (TaxName != null && TaxName.Count > 0)
                                {
                                    foreach (string tax in TaxName) { CustomerExemptions.Add(tax); }
                                }
                                // Lines described as Rounding keep their deserialised values.
                                // Every other line gets a bin id and, when tax is set up, a
                                // freshly built tax line object.
                                salesHelperEntity.SalesEntities.Where(s => s.Description != "Rounding").ToList().ForEach(x =>
                                {
                                    if (x.UserData != null)
                                    {
                                        // Each serial-number row's BinId is taken from its serial
                                        // bin id, with null becoming 0.
                                        x.UserData.ForEach(s => s.BinId = s.SerailNumberBinId != null ? s.SerailNumberBinId.GetValueOrDefault() : 0);
                                    }
                                    // Opened or reopened per line because clTaxCodes is built on
                                    // the shared connection passed by reference.
                                    GetConnection();
                                    clTaxExemptions tmpTaxExmCodes = new clTaxExemptions();
                                    oTaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.OUTPUT, ref connect);
                                    // When tax is not set up, the line keeps whatever TaxObject it
                                    // was deserialised with.
                                    if (!oTaxCodes.TaxNotSetup)
                                    {
                                        {
                                            var withBlock = _commonAccessDB;
                                            // Item-level exemptions for this line's item number
                                            // are combined with the customer exemptions inside the
                                            // tax line.
                                            foreach (string tax in new List<string>(withBlock.GetTaxInvNameForSync(x.Number)))
                                            {
                                                tmpTaxExmCodes.Add(tax);
                                            }
                                        }
                                        // The tax line gets the line's tax code and amount and is
                                        // attached to the line, so ProcessInvoice can work out tax
                                        // from the current server-side codes.
                                        NorreLio.Palladium.Common.Tax.clTaxLine newLine = new NorreLio.Palladium.Common.Tax.clTaxLine(ref oTaxCodes, ref CustomerExemptions, ref tmpTaxExmCodes);
                                        newLine.InputTaxCode = x.TaxCode;
                                        newLine.InputLineAmount = x.Amount;
                                        x.TaxObject = newLine;
                                    }
                                });
                                // Defaults describe success. Only the missing drawer session case
                                // sets errStatus to false and uses a specific user-facing message;
                                // database failures keep the generic one.
                                bool isOfflineSyncSuccess = true;
                                string syncErrorMessage = string.Empty;
                                int exceptionType = 0;
                                int exceptionpoint = 0;
                                bool errStatus = true;
                                string errorMessage = "An unknown error has occurred , Please contact your system administrator";

                                // The saved number is kept for the error record, because the
                                // entity's DocumentNumber may already hold the newly drawn number.
                                string prNormalDocNumber = xRefDocNumber;

                                try
                                {
                                    // Checks that the drawer session recorded with the sale exists
                                    // on the server; if it does not, ProcessInvoice is skipped for
                                    // this row.
                                    if (!objPOSDashboardDB.IsDrawerSessionIdAvailable(salesHelperEntity.PL_POSDrawerSessionID).Result)
                                    {
                                        isOfflineSyncSuccess = false;
                                        syncErrorMessage = $"Drawer Session ID ({salesHelperEntity.PL_POSDrawerSessionID.ToString()}) does not exist on the server.";
                                        exceptionType = (int)ExceptionTypeEnum.NoDataFoundException;
                                        exceptionpoint = (int)ExceptionPointsEnum.ApplicationBLLExceptions;
                                        errStatus = false;
                                        errorMessage = "Drawer Session ID does not exist on the server.";
                                    }
                                    if (isOfflineSyncSuccess)
                                    {
                                        // The invoice is processed on the server with both flags
                                        // set to true, and the returned entity replaces the local
                                        // one. This returned entity carries the final document
                                        // number and any ExceptionData.
                                        salesHelperEntity = objPOSDashboardDB.ProcessInvoice(salesHelperEntity, true, true).Result;
                                    }
                                    // ProcessInvoice reports failure through ExceptionData rather
                                    // than by throwing. Its stack trace becomes the stored sync
                                    // error.
                                    if (salesHelperEntity.ExceptionData != null)
                                    {
                                        isOfflineSyncSuccess = false;
                                        syncErrorMessage = salesHelperEntity.ExceptionData.StackTrace;
                                        exceptionType = (int)ExceptionTypeEnum.DBException;
                                        exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    // When ErrorDetails can classify the exception, its resolve
                                    // hint and message replace the generic text stored with the
                                    // row.
                                    LogSync("Unable to sync Invoice doc " + salesHelperEntity.DocumentNumber, ex);
                                    isOfflineSyncSuccess = false;
                                    syncErrorMessage = ex.StackTrace;
                                    exceptionType = (int)ExceptionTypeEnum.DBException;
                                    exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
                                    ErrorExceptionEntity exceptionDetails = ErrorException.ErrorDetails(ex);
                                    if (exceptionDetails != null)
                                    {
                                        errorMessage = exceptionDetails.ResolveMessage + Environment.NewLine + exceptionDetails.Message;
                                    }
                                }
                                // On success, the terminal's invoice counter is advanced only when
                                // a new number was drawn. The email uses the number the invoice
                                // was saved under on the terminal, which is the key the local
                                // email details are looked up by.
                                if (isOfflineSyncSuccess)
                                {
                                    _posDashboardDB.UpdateOfflineInvoiceDTSyncStatus((int)SyncStatusTypeEnum.Synced, item.Id);
                                    if (isNormalDocument)
                                    {
                                        _posDashboardDB.UpdateNextDocNumberForTerminal(salesHelperEntity);
                                    }

                                    objPOSDashboardDB.SaveOptionalFieldsAutoComplete(salesHelperEntity.AutoCompleteEntity);
                                    SendInvoiceEmail(salesHelperEntity, xRefDocNumber);
                                }
                                else
                                {
                                    // Failed rows get an attempt record with the error, the
                                    // exception classification and the original document number.
                                    // They stay in the queue for the next tick.
                                    _posDashboardDB.UpdateOfflineInvoiceDTSyncAttemptAndError(item.Id,
                                                                                                syncErrorMessage,
                                                                                                exceptionType,
                                                                                                prNormalDocNumber,
                                                                                                exceptionpoint,
                                                                                                errStatus,
                                                                                                errorMessage);

                                    // After a failed attempt, the row is still marked synced when
                                    // it kept its number and that number is found on the server.
                                    // It is then not retried.
                                    if (!isNormalDocument && objPOSDashboardDB.CheckDocumentIsAvailable(xRefDocNumber, true).Result)
                                    {
                                        _posDashboardDB.UpdateOfflineInvoiceDTSyncStatus((int)SyncStatusTypeEnum.Synced, item.Id);
                                    }
                                }
                            }
                            catch (Exception ex) { LogSync("Unable to sync Invoice doc", ex); }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                LogSync("Error in SyncInvoice Data  ", ex);
            }
        }
        /// <summary>
        /// Pushes queued orders, quotes and lay-bys. The queue row's DocumentType selects
        /// RecordOrder, RecordQuote or RecordLayby. As with invoices, a document already present on
        /// the server is either marked synced or renumbered before it is sent. The isForceSync
        /// argument is not read in the body.
        /// </summary>
        private void SyncDocumentData(bool isForceSync = false)
        {
            try
            {
                // A shared static lock, separate from the invoice lock, so order and quote pushes
                // can run while invoices are being pushed but never twice at once.
                lock (SystemVariables.objSyncOrderAndQuoteLock)
                {
                    string XMLPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
                    if (File.Exists(XMLPath) && objTerminalServerConfiguration != null)
                    {
                        POSDashboardDB objPOSDashboardDB = new POSDashboardDB(MakeConnectionString(objTerminalServerConfiguration.ServerName, objTerminalServerConfiguration.Database, objTerminalServerConfiguration.UserName, objTerminalServerConfiguration.Password));

                        // Unlike invoices, this loop has no per-row try around deserialisation and
                        // tax building. An exception there ends the whole batch through the outer
                        // catch, and the remaining rows wait for the next call.
                        foreach (var item in _posDashboardDB.GetOfflineOrderAndQuoteData())
                        {
                            int documentType = item.DocumentType;
                            SalesHelperEntity _mSaveSales = item.InvoiceData.JSONDeserilaize<SalesHelperEntity>();
                            // Get Customer Exemption
                            CustomerExemptions = new clTaxExemptions();
                            ObservableCollection<string> TaxName = new ObservableCollection<string>(_commonAccessDB.GetTaxName(_mSaveSales.CustomerNumber).Result);
                            if (TaxName != null && TaxName.Count > 0)
                            {
                                foreach (string tax in TaxName) { CustomerExemptions.Add(tax); }
                            }
                            _mSaveSales.SalesEntities.Where(s => s.Description != "Rounding").ToList().ForEach(x =>
                            {
                                if (x.UserData != null)
                                {
                                    x.UserData.ForEach(s => s.BinId = s.SerailNumberBinId != null ? s.SerailNumberBinId.GetValueOrDefault() : 0);
                                }
                                GetConnection();
                                clTaxExemptions tmpTaxExmCodes = new clTaxExemptions();
                                oTaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.OUTPUT, ref connect);
                                if (!oTaxCodes.TaxNotSetup)
                                {
                                    {
                                        var withBlock = _commonAccessDB;
                                        foreach (string tax in new List<string>(withBlock.GetTaxInvNameForSync(x.Number)))
                                        {
                                            tmpTaxExmCodes.Add(tax);
                                        }
                                    }
                                    NorreLio.Palladium.Common.Tax.clTaxLine newLine = new NorreLio.Palladium.Common.Tax.clTaxLine(ref oTaxCodes, ref CustomerExemptions, ref tmpTaxExmCodes);
                                    newLine.InputTaxCode = x.TaxCode;
                                    newLine.InputLineAmount = x.Amount;
                                    x.TaxObject = newLine;
                                }
                            });
                            bool isOfflineSyncSuccess = true;
                            string syncErrorMessage = string.Empty;
                            int exceptionType = 0;
                            int exceptionpoint = 0;
                            bool errStatus = true;
                            string errorMessage = "An unknown error has occurred, Please contact your system administrator.";
                            string newDocumentNumber = string.Empty;
                            bool isNormalDocument = false;
                            string xRefDocNumber = _mSaveSales.DocumentNumber;
                            // Everything from the counter read to the server call is inside this
                            // try, so a missing terminal id or a failed server call is recorded
                            // against the row instead of ending the batch.
                            try
                            {
                                _mSaveSales.IsAdjusting = false;
                                NextDocNumbersPosSalesEntity tempNextDocNumbersPosSalesEntity = new NextDocNumbersPosSalesEntity();
                                tempNextDocNumbersPosSalesEntity = _posDashboardDB.GetNextDocNumbersPosSales();
                                XmlDocument xmlPosSetting = new XmlDocument();
                                xmlPosSetting.Load(XMLPath);
                                int xTerminalNumber = Convert.ToInt32(xmlPosSetting.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalId").InnerText);
                                // The availability check is called with false here, where invoices
                                // pass true. A true result again means the row is either already
                                // synced or must be renumbered.
                                isNormalDocument = objPOSDashboardDB.CheckDocumentIsAvailable(_mSaveSales.DocumentNumber, false).Result;
                                if (!objPOSDashboardDB.IsDrawerSessionIdAvailable(_mSaveSales.PL_POSDrawerSessionID).Result)
                                {
                                    isOfflineSyncSuccess = false;
                                    syncErrorMessage = $"Drawer Session ID ({_mSaveSales.PL_POSDrawerSessionID.ToString()}) does not exist on the server.";
                                    exceptionType = (int)ExceptionTypeEnum.NoDataFoundException;
                                    exceptionpoint = (int)ExceptionPointsEnum.ApplicationBLLExceptions;
                                    errStatus = false;
                                    errorMessage = "Drawer Session ID does not exist on the server.";
                                }
                                if (isOfflineSyncSuccess)
                                {
                                    // The Order, Quote and Layby branches follow the same rule. A
                                    // synced document is marked and emailed, and a number present
                                    // on the server is replaced by one built from this terminal's
                                    // counter before recording.
                                    if (documentType == (int)Common.Enums.DocumentTypeEnum.Order)
                                    {
                                        if (isNormalDocument)
                                        {
                                            if (objPOSDashboardDB.CheckPOSDocumentSynced(_mSaveSales.DocumentNumber).Result)
                                            {
                                                _posDashboardDB.UpdateOfflineOrderAndQuoteDTSyncStatus((int)SyncStatusTypeEnum.Synced, item.Id);
                                                objPOSDashboardDB.SaveOptionalFieldsAutoComplete(_mSaveSales.AutoCompleteEntity);
                                                bool isLayby = false;
                                                bool isSalesOrder = false;
                                                if (_mSaveSales.DocumentNumber.StartsWith("LB"))
                                                {
                                                    isLayby = true;
                                                }
                                                else if (_mSaveSales.DocumentNumber.StartsWith("SO"))
                                                {
                                                    isSalesOrder = true;
                                                }
                                                SendOrderEmail(isLayby, isSalesOrder, _mSaveSales, xRefDocNumber);
                                                continue;
                                            }
                                            string zero = "";
                                            // Pads the counter to nine digits. For example, with
                                            // NextOrderNumber 42 (two digits), seven zeros are
                                            // added; on terminal 3 the number becomes
                                            // SO-3-000000042. A counter of nine or more digits
                                            // adds no zeros.
                                            int docMaxInput = 9 - Convert.ToInt32(tempNextDocNumbersPosSalesEntity.NextOrderNumber.ToString().Length);
                                            for (int j = 1; j <= docMaxInput; j++)
                                            {
                                                zero += "0";
                                            }
                                            zero = xTerminalNumber + "-" + zero;
                                            newDocumentNumber = "SO-" + zero + tempNextDocNumbersPosSalesEntity.NextOrderNumber;
                                            _mSaveSales.DocumentNumber = newDocumentNumber;
                                            _mSaveSales.NextSONumber = tempNextDocNumbersPosSalesEntity.NextOrderNumber;
                                        }
                                        // RecordOrder's returned entity replaces the local one.
                                        // Its ExceptionData marks failure here and again in the
                                        // shared check below, where the error details are filled
                                        // in.
                                        _mSaveSales = objPOSDashboardDB.RecordOrder(_mSaveSales, true).Result;
                                        if (_mSaveSales.ExceptionData != null)
                                        {
                                            isOfflineSyncSuccess = false;
                                        }
                                    }
                                    else if (documentType == (int)Common.Enums.DocumentTypeEnum.Quote)
                                    {
                                        if (isNormalDocument)
                                        {
                                            if (objPOSDashboardDB.CheckPOSDocumentSynced(_mSaveSales.DocumentNumber).Result)
                                            {
                                                _posDashboardDB.UpdateOfflineOrderAndQuoteDTSyncStatus((int)SyncStatusTypeEnum.Synced, item.Id);
                                                objPOSDashboardDB.SaveOptionalFieldsAutoComplete(_mSaveSales.AutoCompleteEntity);
                                                bool isLayby = false;
                                                bool isSalesOrder = false;
                                                if (_mSaveSales.DocumentNumber.StartsWith("LB"))
                                                {
                                                    isLayby = true;
                                                }
                                                else if (_mSaveSales.DocumentNumber.StartsWith("SO"))
                                                {
                                                    isSalesOrder = true;
                                                }
                                                SendOrderEmail(isLayby, isSalesOrder, _mSaveSales, xRefDocNumber);
                                                continue;
                                            }
                                            string zero = "";
                                            int docMaxInput = 9 - Convert.ToInt32(tempNextDocNumbersPosSalesEntity.NextQuoteNumber.ToString().Length);
                                            for (int j = 1; j <= docMaxInput; j++)
                                            {
                                                zero += "0";
                                            }
                                            zero = xTerminalNumber + "-" + zero;
                                            newDocumentNumber = "QU-" + zero + tempNextDocNumbersPosSalesEntity.NextQuoteNumber;
                                            _mSaveSales.DocumentNumber = newDocumentNumber;
                                            _mSaveSales.NextQuoteNumber = tempNextDocNumbersPosSalesEntity.NextQuoteNumber;
                                        }
                                        // Quotes are recorded with the same pattern. A quote
                                        // number is built from NextQuoteNumber with the QU-
                                        // prefix.
                                        _mSaveSales = objPOSDashboardDB.RecordQuote(_mSaveSales, true).Result;
                                    }
                                    else if (documentType == (int)Common.Enums.DocumentTypeEnum.Layby)
                                    {
                                        if (isNormalDocument)
                                        {
                                            if (objPOSDashboardDB.CheckPOSDocumentSynced(_mSaveSales.DocumentNumber).Result)
                                            {
                                                _posDashboardDB.UpdateOfflineOrderAndQuoteDTSyncStatus((int)SyncStatusTypeEnum.Synced, item.Id);
                                                objPOSDashboardDB.SaveOptionalFieldsAutoComplete(_mSaveSales.AutoCompleteEntity);
                                                bool isLayby = false;
                                                bool isSalesOrder = false;
                                                if (_mSaveSales.DocumentNumber.StartsWith("LB"))
                                                {
                                                    isLayby = true;
                                                }
                                                else if (_mSaveSales.DocumentNumber.StartsWith("SO"))
                                                {
                                                    isSalesOrder = true;
                                                }
                                                SendOrderEmail(isLayby, isSalesOrder, _mSaveSales, xRefDocNumber);
                                                continue;
                                            }
                                            string zero = "";
                                            int docMaxInput = 9 - Convert.ToInt32(tempNextDocNumbersPosSalesEntity.NextLBNumber.ToString().Length);
                                            for (int j = 1; j <= docMaxInput; j++)
                                            {
                                                zero += "0";
                                            }
                                            zero = xTerminalNumber + "-" + zero;
                                            newDocumentNumber = "LB-" + zero + tempNextDocNumbersPosSalesEntity.NextLBNumber;
                                            _mSaveSales.DocumentNumber = newDocumentNumber;
                                            // Receipts taken with the lay-by carry its document
                                            // number, so they are repointed to the new LB- number;
                                            // otherwise they would name a number that is not
                                            // recorded for this lay-by.
                                            if (_mSaveSales.ReceiptsHelper != null && _mSaveSales.ReceiptsHelper.ReceiptGridData != null && _mSaveSales.ReceiptsHelper.ReceiptGridData.Count > 0)
                                            {
                                                foreach (var receipt in _mSaveSales.ReceiptsHelper.ReceiptGridData)
                                                {
                                                    receipt.DocumentNumber = newDocumentNumber;
                                                }
                                            }
                                            _mSaveSales.NextLBNumber = tempNextDocNumbersPosSalesEntity.NextLBNumber;
                                        }
                                        // The lay-by and its attached receipts are recorded on the
                                        // server in one call, and the returned entity replaces the
                                        // local one.
                                        _mSaveSales = objPOSDashboardDB.RecordLayby(_mSaveSales, true).Result;
                                    }
                                    // This check covers all three document types. A documentType
                                    // matching none of them leaves the entity untouched, and the
                                    // row is marked synced.
                                    if (_mSaveSales.ExceptionData != null)
                                    {
                                        isOfflineSyncSuccess = false;
                                        syncErrorMessage = _mSaveSales.ExceptionData.StackTrace;
                                        exceptionType = (int)ExceptionTypeEnum.DBException;
                                        exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
                                    }
                                }
                            }
                            catch (Exception ex)
                            {
                                // When the server call already set ExceptionData before throwing,
                                // its stack trace is stored in preference to the exception's own.
                                LogSync("Unable to sync Documents " + _mSaveSales.DocumentNumber, ex);
                                isOfflineSyncSuccess = false;
                                syncErrorMessage = _mSaveSales.ExceptionData != null ? _mSaveSales.ExceptionData.StackTrace : ex.StackTrace;
                                exceptionType = (int)ExceptionTypeEnum.DBException;
                                exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
                            }
                            // On success, the terminal's last ids for the document type are
                            // updated only when a new number was drawn, mirroring the invoice
                            // counter update.
                            if (isOfflineSyncSuccess)
                            {
                                _posDashboardDB.UpdateOfflineOrderAndQuoteDTSyncStatus((int)SyncStatusTypeEnum.Synced, item.Id);
                                if (isNormalDocument)
                                {
                                    _posDashboardDB.UpdateLastIdsForTerminalOrderQuoteLayby(_mSaveSales, documentType);
                                }
                                objPOSDashboardDB.SaveOptionalFieldsAutoComplete(_mSaveSales.AutoCompleteEntity);
                                // The prefix of the final number picks the email type. LB and SO
                                // set their flag, and any other prefix, such as QU-, is emailed as
                                // a sales quote.
                                bool isLayby = false;
                                bool isSalesOrder = false;
                                if (_mSaveSales.DocumentNumber.StartsWith("LB"))
                                {
                                    isLayby = true;
                                }
                                else if (_mSaveSales.DocumentNumber.StartsWith("SO"))
                                {
                                    isSalesOrder = true;
                                }
                                SendOrderEmail(isLayby, isSalesOrder, _mSaveSales, xRefDocNumber);
                            }
                            else
                            {
                                // The failure record keeps the number the document was saved
                                // under, so it matches what the terminal shows.
                                _posDashboardDB.UpdateOfflineOrderAndQuoteDTSyncAttemptAndError(item.Id,
                                                                                                syncErrorMessage,
                                                                                                exceptionType,
                                                                                                xRefDocNumber,
                                                                                                exceptionpoint,
                                                                                                errStatus,
                                                                                                errorMessage);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                LogSync("Error in SyncDocuments Data  ", ex);
            }
        }
        /// <summary>
        /// Pushes queued receipts. Action type 1 is sent as a reversal of an existing payment;
        /// every other type is recorded as a new receipt. The server's own transaction ids replace
        /// the terminal's before either call.
        /// </summary>
        private void SyncReceiptsData()
        {
            try
            {
                // A shared static receipts lock keeps manual and timer receipt pushes from running
                // together.
                lock (SystemVariables.objReceiptsLock)
                {
                    string XMLPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
                    if (File.Exists(XMLPath) && objTerminalServerConfiguration != null)
                    {
                        ReceiptsDB objReceiptsDB = new ReceiptsDB(MakeConnectionString(objTerminalServerConfiguration.ServerName, objTerminalServerConfiguration.Database, objTerminalServerConfiguration.UserName, objTerminalServerConfiguration.Password));
                        foreach (var item in _receiptsDB.GetOfflineReceiptsData())
                        {
                            try
                            {
                                // IsPOSSync is set so that the receipt repository knows the
                                // receipt comes from a terminal push.
                                var receiptsHelper = item.ReceiptsData.JSONDeserilaize<ReceiptsHelper>();
                                receiptsHelper.IsPOSSync = true;
                                string syncErrorMessage = string.Empty;
                                bool isOfflineSyncSuccess = true;
                                int exceptionType = 0;
                                int exceptionpoint = 0;
                                bool errStatus = true;
                                string errorMessage = "An unknown error has occurred , Please contact your system administrator";
                                string newDocumentNumber = string.Empty;

                                string tempSourceDocumentPl = receiptsHelper.SourceDoc;

                                try
                                {
                                    // For a reversal, each customer line's LngID becomes the
                                    // server's transaction id for that document number. The
                                    // payment to reverse is then looked up by the receipt's source
                                    // document.
                                    if (item.ReceiptActionType == 1)
                                    {
                                        if (receiptsHelper.CustomersListBinding != null)
                                        {
                                            foreach (var dt in receiptsHelper.CustomersListBinding)
                                            {
                                                dt.LngID = objReceiptsDB.GetCustTransIDByDocNumber(dt.DocumentNumber).Result;
                                            }
                                        }
                                        long selectedCustPayId = objReceiptsDB.GetCustPayIdBySourceDoc(receiptsHelper.SourceDoc).Result;
                                        receiptsHelper.PayID = selectedCustPayId;
                                        var resultMessage = objReceiptsDB.ProcessReversal(receiptsHelper).Result;
                                    }
                                    else
                                    {
                                        // For a new receipt, each grid line's LngID likewise
                                        // becomes the server transaction id for its document
                                        // number.
                                        if (receiptsHelper.ReceiptGridData != null)
                                        {
                                            foreach (var dt in receiptsHelper.ReceiptGridData)
                                            {
                                                dt.LngID = objReceiptsDB.GetCustTransIDByDocNumber(dt.DocumentNumber).Result;
                                                var receipts = new ObservableCollection<ReceiptsCustomerEntity>(objReceiptsDB.GetReceiptsData(receiptsHelper.CustName, receiptsHelper.DocumentDate, string.Empty, true).Result);
                                                var receiptList = receipts.Where(x => x.DocumentNumber == dt.DocumentNumber).ToList();
                                                if (receiptList == null)
                                                {
                                                    receiptsHelper.ReceiptGridData.Remove(dt);
                                                }
                                            }
                                        }
                                        var resultMessage = objReceiptsDB.ReceiptRecord(receiptsHelper, true).Result;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    // Only the inner exception's message is kept, so a failure
                                    // with no inner exception is stored with a null error message.
                                    syncErrorMessage = ex.InnerException?.Message;
                                    isOfflineSyncSuccess = false;
                                    exceptionType = (int)ExceptionTypeEnum.DBException;
                                    exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
                                }
                                if (isOfflineSyncSuccess)
                                {
                                    _posDashboardDB.UpdateOfflineReceiptsDTSyncStatus((int)SyncStatusTypeEnum.Synced, item.Id, syncErrorMessage);
                                }
                                else
                                {
                                    // The source document is saved with the error so the failed
                                    // receipt can be identified.
                                    _posDashboardDB.UpdateOfflineReceiptsDTSyncError(item.Id, syncErrorMessage, exceptionType, tempSourceDocumentPl, exceptionpoint, errStatus, errorMessage);
                                }
                            }
                            catch (Exception ex) { LogSync("Unable to sync Receipts doc", ex); }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                LogSync("Error in Sync Receipts Data  ", ex);
            }
        }
        /// <summary>
        /// Pushes queued customer add/edit records to the server. Each row is marked Synced or
        /// NotSync with the inner exception message. A deserialisation failure is not caught per
        /// row, so it ends the batch.
        /// </summary>
        private void SyncCustomerData()
        {
            try
            {
                lock (SystemVariables.objSyncCustomerDataLock)
                {
                    string XMLPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
                    if (File.Exists(XMLPath) && objTerminalServerConfiguration != null)
                    {
                        CustomerDB objCustomerDB = new CustomerDB(MakeConnectionString(objTerminalServerConfiguration.ServerName, objTerminalServerConfiguration.Database, objTerminalServerConfiguration.UserName, objTerminalServerConfiguration.Password));
                        foreach (var item in _customerDB.GetOfflineCustomerDT())
                        {
                            CustomerDetailEntity customerDetailEntity = item.CustomerData.JSONDeserilaize<CustomerDetailEntity>();
                            string syncErrorMessage = "";
                            bool isOfflineSyncSuccess = true;
                            try
                            {
                                var _IsSuccess = objCustomerDB.SaveAddEditCustomerDetails(customerDetailEntity).Result;
                            }
                            catch(Exception ex) {
                                isOfflineSyncSuccess = false;
                                syncErrorMessage = ex.InnerException?.Message;
                            }
                            // Failed rows are set back to NotSync rather than given an error
                            // record, so they are retried on each later push.
                            _posDashboardDB.UpdateOfflineCustomerDTSyncStatus(isOfflineSyncSuccess ? (int)SyncStatusTypeEnum.Synced : (int)SyncStatusTypeEnum.NotSync, item.Id, syncErrorMessage);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                LogSync("Error in Sync Customer Data  ", ex);
            }
        }
        /// <summary>
        /// Pushes at most one queued drawer user change per call, because GetOfflineChangeData
        /// returns a single row. Unlike the other push steps, it takes no lock.
        /// </summary>
        private void SyncChangeUserData()
        {
            try
            {
                    string XMLPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
                    if ( File.Exists(XMLPath) && objTerminalServerConfiguration != null)
                    {
                        POSDashboardDB objPOSDashboardDB = new POSDashboardDB(MakeConnectionString(objTerminalServerConfiguration.ServerName, objTerminalServerConfiguration.Database, objTerminalServerConfiguration.UserName, objTerminalServerConfiguration.Password));
                        var item = _posDashboardDB.GetOfflineChangeData().Result;
                        if (item != null)
                        {
                            ChangeUserEntity changeUserEntity = item.ChangeUserData.JSONDeserilaize<ChangeUserEntity>();
                            string syncErrorMessage = "";
                            try
                            {
                                // The drawer session identified by UidSessionID is renamed to the
                                // user on the server. The row is marked synced only after that
                                // call succeeds.
                                var status = objPOSDashboardDB.UpdatePOSDrawerUserName(changeUserEntity.UserName, changeUserEntity.UidSessionID).Result;
                                _posDashboardDB.UpdateOfflineChangeUserDTSyncStatus((int)SyncStatusTypeEnum.Synced, item.Id, syncErrorMessage);
                            }
                            catch (Exception ex) {
                                // On failure the row is not updated and the message is discarded,
                                // so the same change is tried again on the next push.
                                syncErrorMessage = ex.InnerException?.Message;
                            }
                        }
                }
            }
            catch (Exception ex)
            {
                LogSync("Error in Sync Change User Data  ", ex);
            }
        }
        /// <summary>
        /// Pushes queued drawer actions to the server, dispatching on DrawerActionType to one
        /// handler per action. Action types not listed in the switch are left in the queue.
        /// </summary>
        private void SyncDrawersData()
        {
            try
            {
                string XMLPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
                if (File.Exists(XMLPath) && objTerminalServerConfiguration != null)
                {
                    string _connectionString = MakeConnectionString(objTerminalServerConfiguration.ServerName, objTerminalServerConfiguration.Database, objTerminalServerConfiguration.UserName, objTerminalServerConfiguration.Password);
                    POSDrawersDB objPOSDrawersDB = new POSDrawersDB(_connectionString);
                    try
                    {
                        // Refreshes the home currency from the server, the same as the invoice
                        // push does; errors are ignored.
                        IEnumerable<CurrencyEntity> currencies = new ObservableCollection<CurrencyEntity>(new POSDashboardDB(_connectionString).GetCurrencyList().Result);
                        if (currencies != null && currencies.Count() > 0)
                        {
                            CurrencyEntity selectedCurrency = currencies.Where(x => x.IsHomeCurrency == true).FirstOrDefault();
                            if (selectedCurrency != null)
                            {
                                SystemVariables.PL_HomeCurrencyCode = selectedCurrency.CurrencyCode;
                                SystemVariables.PL_HomeCurrencySymbol = selectedCurrency.CurrencySymbol;
                                SystemVariables.PL_HomeCurrencyName = selectedCurrency.CurrencyName;
                            }
                        }
                    }
                    catch (Exception ex) { }
                    // The queue is read up to five times per call. Whatever the read still returns
                    // after a pass is attempted again within the same push.
                    int count = 5;
                    while (count > 0)
                    {
                        // Each drawer row has its own catch, so a deserialisation failure inside a
                        // handler is logged and that row is left as it was.
                        foreach (var posDrawerEntity in _posDrawerDB.GetOfflineDrawersData())
                        {
                            try
                            {
                                string drawersJson = posDrawerEntity.DrawerData;
                                switch (posDrawerEntity.DrawerActionType)
                                {
                                    case (int)DrawerActionTypeEnum.Assigned:
                                        SyncAssignDrawer(posDrawerEntity.Id, drawersJson, objPOSDrawersDB);
                                        break;
                                    case (int)DrawerActionTypeEnum.UnAssigned:
                                        SyncUnAssignDrawer(posDrawerEntity.Id, drawersJson, objPOSDrawersDB);
                                        break;
                                    case (int)DrawerActionTypeEnum.CashOut:
                                        SyncCashOutDrawer(posDrawerEntity.Id, drawersJson, objPOSDrawersDB);
                                        break;
                                    case (int)DrawerActionTypeEnum.Closed:
                                        SyncCloseDrawer(posDrawerEntity.Id, drawersJson, objPOSDrawersDB);
                                        break;
                                    case (int)DrawerActionTypeEnum.StatusOffUse:
                                        SyncDrawerStatus(posDrawerEntity.Id, drawersJson, objPOSDrawersDB);
                                        break;
                                }
                            }
                            catch (Exception ex) { LogSync("Unable to sync Drawer doc", ex); }
                        }
                        count--;
                    }
                }
            }
            catch (Exception ex)
            {
            }
        }
        /// <summary>
        /// Sends a queued drawer assignment. If the JSON deserialises to null, nothing is sent and
        /// the row is still marked synced. A server failure stores an error record keyed by the
        /// drawer name.
        /// </summary>
        private void SyncAssignDrawer(int id, string drawersJson, POSDrawersDB posDrawerDB)
        {
            string syncErrorMessage = string.Empty;
            bool isOfflineSyncSuccess = true;
            int exceptionType = 0;
            int exceptionpoint = 0;
            bool errStatus = true;
            string errorMessage = "An unknown error has occurred , Please contact your system administrator";
            // Deserialisation is outside the try, so bad JSON throws to the per-row catch in
            // SyncDrawersData and the row stays untouched.
            POSDrawerAssignHelper orderDrawerHelper = drawersJson.JSONDeserilaize<POSDrawerAssignHelper>();
            try
            {
                if (orderDrawerHelper != null)
                {
                    var status = posDrawerDB.SavePOSDrawerAssign(orderDrawerHelper).Result;
                }
            }
            catch (Exception ex)
            {
                syncErrorMessage = ex.InnerException?.Message;
                isOfflineSyncSuccess = false;
                exceptionType = (int)ExceptionTypeEnum.DBException;
                exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
            }
            if (isOfflineSyncSuccess)
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncStatus(isOfflineSyncSuccess ? (int)SyncStatusTypeEnum.Synced : (int)SyncStatusTypeEnum.NotSync, id, syncErrorMessage);
            }
            else
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncError(id, syncErrorMessage, exceptionType, orderDrawerHelper.DrawerName, exceptionpoint, errStatus, errorMessage);
            }
        }
        /// <summary>
        /// Sends a queued unassignment. The JSON holds either an object with the drawer name and
        /// the unassigned user, or just the drawer name as a string. The string form sends an empty
        /// user.
        /// </summary>
        private void SyncUnAssignDrawer(int id, string drawersJson, POSDrawersDB posDrawerDB)
        {
            string syncErrorMessage = string.Empty;
            bool isOfflineSyncSuccess = true;
            int exceptionType = 0;
            int exceptionpoint = 0;
            bool errStatus = true;
            string errorMessage = "An unknown error has occurred , Please contact your system administrator";
            string drawerName = string.Empty;
            string unassignedUser = string.Empty;
            // The pre-built instance only matters if deserialisation throws; drawerName then comes
            // from the string form below.
            POSUnAssignedDrawerHelperEntity helperEntity = new POSUnAssignedDrawerHelperEntity();
            try
            {
                helperEntity = drawersJson.JSONDeserilaize<POSUnAssignedDrawerHelperEntity>();
                if (helperEntity != null)
                {
                    drawerName = helperEntity.DrawerName;
                    unassignedUser = helperEntity.UnassignedUser;
                }
            }
            catch (Exception ex)
            {
                //old structure
                drawerName = drawersJson.JSONDeserilaize<string>();
            }
            try
            {
                // An empty drawer name sends nothing, but the row is still marked synced.
                if (!string.IsNullOrEmpty(drawerName))
                {
                    var status = posDrawerDB.UnassignDrawer(drawerName, unassignedUser).Result;
                }
            }
            catch (Exception ex)
            {
                syncErrorMessage = ex.InnerException?.Message;
                isOfflineSyncSuccess = false;
                exceptionType = (int)ExceptionTypeEnum.DBException;
                exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
            }
            if (isOfflineSyncSuccess)
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncStatus(isOfflineSyncSuccess ? (int)SyncStatusTypeEnum.Synced : (int)SyncStatusTypeEnum.NotSync, id, syncErrorMessage);
            }
            else
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncError(id, syncErrorMessage, exceptionType, drawerName, exceptionpoint, errStatus, errorMessage);
            }
        }
        /// <summary>
        /// Sends a queued cash-out. The JSON holds only the drawer name as a string, and an empty
        /// name sends nothing but still marks the row synced.
        /// </summary>
        private void SyncCashOutDrawer(int id, string drawersJson, POSDrawersDB posDrawerDB)
        {
            string syncErrorMessage = string.Empty;
            bool isOfflineSyncSuccess = true;
            int exceptionType = 0;
            int exceptionpoint = 0;
            bool errStatus = true;
            string errorMessage = "An unknown error has occurred , Please contact your system administrator";
            string drawerName = drawersJson.JSONDeserilaize<string>();
            try
            {
                if (!string.IsNullOrEmpty(drawerName))
                {
                    var status = posDrawerDB.CashOutDrawer(drawerName).Result;
                }
            }
            catch (Exception ex)
            {
                syncErrorMessage = ex.InnerException?.Message;
                isOfflineSyncSuccess = false;
                exceptionType = (int)ExceptionTypeEnum.DBException;
                exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
            }
            if (isOfflineSyncSuccess)
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncStatus(isOfflineSyncSuccess ? (int)SyncStatusTypeEnum.Synced : (int)SyncStatusTypeEnum.NotSync, id, syncErrorMessage);
            }
            else
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncError(id, syncErrorMessage, exceptionType, drawerName, exceptionpoint, errStatus, errorMessage);
            }
        }
        /// <summary>
        /// Sends a queued drawer close. The whole helper entity goes to CloseDrawer, and a null
        /// helper sends nothing but still marks the row synced.
        /// </summary>
        private void SyncCloseDrawer(int id, string drawersJson, POSDrawersDB posDrawerDB)
        {
            string syncErrorMessage = string.Empty;
            bool isOfflineSyncSuccess = true;
            int exceptionType = 0;
            int exceptionpoint = 0;
            bool errStatus = true;
            string errorMessage = "An unknown error has occurred , Please contact your system administrator";
            POSCloseDrawerHelperEntity helperEntity = drawersJson.JSONDeserilaize<POSCloseDrawerHelperEntity>();
            try
            {
                if (helperEntity != null)
                {
                    var status = posDrawerDB.CloseDrawer(helperEntity).Result;
                }
            }
            catch (Exception ex)
            {
                syncErrorMessage = ex.InnerException?.Message;
                isOfflineSyncSuccess = false;
                exceptionType = (int)ExceptionTypeEnum.DBException;
                exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
            }
            if (isOfflineSyncSuccess)
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncStatus(isOfflineSyncSuccess ? (int)SyncStatusTypeEnum.Synced : (int)SyncStatusTypeEnum.NotSync, id, syncErrorMessage);
            }
            else
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncError(id, syncErrorMessage, exceptionType, helperEntity.DrawerName, exceptionpoint, errStatus, errorMessage);
            }
        }
        /// <summary>
        /// Sends a queued drawer status and terminal change through UpdatePOSDrsStatusAndTerminal.
        /// A null helper sends nothing but still marks the row synced.
        /// </summary>
        private void SyncDrawerStatus(int id, string drawersJson, POSDrawersDB posDrawerDB)
        {
            string syncErrorMessage = string.Empty;
            bool isOfflineSyncSuccess = true;
            int exceptionType = 0;
            int exceptionpoint = 0;
            bool errStatus = true;
            string errorMessage = "An unknown error has occurred , Please contact your system administrator";
            POSDrsStatusHelperEnity helperEntity = drawersJson.JSONDeserilaize<POSDrsStatusHelperEnity>();
            try
            {
                if (helperEntity != null)
                {
                    var status = posDrawerDB.UpdatePOSDrsStatusAndTerminal(helperEntity).Result;
                }
            }
            catch (Exception ex)
            {
                syncErrorMessage = ex.InnerException?.Message;
                isOfflineSyncSuccess = false;
                exceptionType = (int)ExceptionTypeEnum.DBException;
                exceptionpoint = (int)ExceptionPointsEnum.DatabaseExceptions;
            }
            if (isOfflineSyncSuccess)
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncStatus(isOfflineSyncSuccess ? (int)SyncStatusTypeEnum.Synced : (int)SyncStatusTypeEnum.NotSync, id, syncErrorMessage);
            }
            else
            {
                _posDrawerDB.UpdateOfflineDrawersDTSyncError(id, syncErrorMessage, exceptionType, helperEntity.DrawerName, exceptionpoint, errStatus, errorMessage);
            }
        }
        #region Get Server Data
        /// <summary>
        /// Download timer callback. When the network and version checks pass, it starts the
        /// reference-table download and the open lay-by download, each only if its previous task
        /// has finished.
        /// </summary>
        private void GetServerData()
        {
            if (IsServiceAvailable && CheckTerminalDatabaseVersion())
            {
                getServerDataTask = GetServerDataTaskProcess();
                syncOpenLaybyDataTask = SyncOpenLaybyDataTaskProcess();
            }
        }
        /// <summary>
        /// Startup download of the StartupTables only. It is gated on the network check but not on
        /// the version check. GetServerDataProcess contains no await, so it runs to completion on
        /// the caller's thread.
        /// </summary>
        public void SyncOnStart()
        {
            if (IsServiceAvailable)
            {
                GetServerDataProcess(true);
            }
        }
        /// <summary>
        /// Starts a reference-table download only when there is no earlier task or the earlier task
        /// has completed; otherwise it returns the running task.
        /// </summary>
        private Task GetServerDataTaskProcess()
        {
            try
            {
                if (getServerDataTask == null)
                {
                    getServerDataTask = Task.Factory.StartNew(() =>
                    {
                        GetServerDataProcess();
                    });
                }
                else if (getServerDataTask.IsCompleted)
                {
                    getServerDataTask = Task.Factory.StartNew(() =>
                    {
                        GetServerDataProcess();
                    });
                }
            }
            catch (Exception ex) { LogSync("Error occured during download data ", ex); }
            return getServerDataTask;
        }
        /// <summary>
        /// Downloads each sync table the server lists, in pages, into the terminal. The last
        /// successful sync date filters rows where allowed. A startup run limits the list to
        /// StartupTables and records no sync status, so its tables are fetched again by the next
        /// timer run.
        /// </summary>
        private async void GetServerDataProcess(bool IsSyncOnStartup = false)
        {
            try
            {
                // Holding the instance lock keeps a startup download and a timer download from
                // writing the same tables at the same time.
                lock (objDownloadDataLock)
                {
                    string XMLPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
                    if (File.Exists(XMLPath) && objTerminalServerConfiguration != null)
                    {
                        TerminalSetupDB objTerminalSetupDB = new TerminalSetupDB(MakeConnectionString(objTerminalServerConfiguration.ServerName, objTerminalServerConfiguration.Database, objTerminalServerConfiguration.UserName, objTerminalServerConfiguration.Password));
                        // The list of tables and their table types comes from the server, so
                        // tables added there are picked up without changes here.
                        List<SyncDefaultDataTable> lstSyncDefaultDataTable = objTerminalSetupDB.GetSyncDefaultDataTableNames().ToList();
                        if (IsSyncOnStartup)
                        {
                            lstSyncDefaultDataTable = lstSyncDefaultDataTable.Where(s => StartupTables.Contains(s.TableName)).ToList();
                        }
                        foreach (SyncDefaultDataTable syncDefaultDataTable in lstSyncDefaultDataTable)
                        {
                            // The server's drawer table is skipped while drawer actions or
                            // invoices are still queued locally, so the server's copy does not
                            // overwrite drawer rows that the terminal has not pushed yet.
                            if (syncDefaultDataTable.TableName == "tblPOSDrs")
                            {
                                var drawerOfflineData = _posDrawerDB.GetOfflineDrawersData();
                                var invoiceOfflineData = _posDashboardDB.GetOfflineInvoiceData();
                                if ((drawerOfflineData != null && drawerOfflineData.Count() > 0) || (invoiceOfflineData != null && invoiceOfflineData.Count() > 0))
                                {
                                    continue;
                                }
                            }
                            // Paging state for the table. intStart is the first argument, and
                            // fetchLimit + totalCnt is the second.
                            int intStart = 0;
                            int totalCnt = 0;
                            int fetchLimit = 500;
                            bool isSyncSuccess = true;

                            var syncSuccessDateTime = GetPOSSyncDate(syncDefaultDataTable.TableName);
                            // Tables in AllDataSyncTables use 50000-row pages and are always
                            // fetched without the date filter.
                            bool isAllData = AllDataSyncTables.Any(s => s == syncDefaultDataTable.TableName);
                            if (isAllData)
                            {
                                fetchLimit = 50000;
                            }
                            // The new sync time is taken before any page is fetched, so rows
                            // changed on the server during the download fall after the stored time
                            // and are fetched again next run.
                            DateTime newSyncTime = DateTime.Now;
                            while (true)
                            {
                                try
                                {
                                    System.Data.DataTable dt = null;
                                    // The date filter applies only when a usable last-sync date
                                    // exists, the run is not a startup run and the table is not an
                                    // all-data table; every other case fetches all rows.
                                    if (syncSuccessDateTime.HasValue && !IsSyncOnStartup && syncSuccessDateTime.Value != DateTime.MinValue && !isAllData)
                                    {
                                        dt = objTerminalSetupDB.GetSyncDefaultDataByTableName(syncDefaultDataTable.TableName, syncDefaultDataTable.TableType, intStart, fetchLimit + totalCnt, syncSuccessDateTime);
                                    }
                                    else
                                    {
                                        dt = objTerminalSetupDB.GetSyncDefaultDataByTableName(syncDefaultDataTable.TableName, syncDefaultDataTable.TableType, intStart, fetchLimit + totalCnt);
                                    }
                                    // The loop ends only on an empty page, so the last request for
                                    // each table always returns no rows.
                                    if (dt.Rows.Count == 0)
                                    {
                                        break;
                                    }
                                    else
                                    {
                                        dt.TableName = syncDefaultDataTable.TableName;
                                        // Each page is written to the terminal under the server
                                        // table name set just above.
                                        _terminalSetupDB.SyncDefaultDataMainServerToLocalServer(dt);
                                        totalCnt += dt.Rows.Count;
                                        // With 500-row pages that come back full, the arguments
                                        // run (0, 500), (501, 1000), (1001, 1500). If the second
                                        // page returns only 300 rows, the next call is (1001, 800)
                                        // instead.
                                        if (intStart == 0)
                                        {
                                            intStart = intStart + fetchLimit + 1;
                                        }
                                        else
                                        {
                                            intStart = intStart + fetchLimit;
                                        }
                                    }
                                }
                                catch (Exception ex)
                                {
                                    // A failed page stops this table and leaves its sync date
                                    // unchanged, so the next run fetches from the same point; the
                                    // loop then moves on to the other tables.
                                    isSyncSuccess = false;
                                    LogSync($"Error in download and stored server data " + syncDefaultDataTable.TableName, ex);
                                    break;
                                }
                            }
                            // The stored sync time advances only after a timer run that finished
                            // the table without errors.
                            if (!IsSyncOnStartup & isSyncSuccess)
                            {
                                _terminalSetupDB.UpdatePOSSyncStatus("success", "", newSyncTime, syncDefaultDataTable.TableName);
                            }
                        }
                    }
                }
            }
            catch (Exception ex) { }
        }
        /// <summary>
        /// Returns the stored last successful sync time for a table, or null if the read fails,
        /// which makes the caller fetch all rows.
        /// </summary>
        private DateTime? GetPOSSyncDate(string tableName)
        {
            try
            {
                return _terminalSetupDB.GetPOSSyncDate(tableName);
            }
            catch
            {
                return null;
            }
        }
        #endregion
        #region Sync open layby data
        /// <summary>
        /// Starts an open lay-by download only when there is no earlier task or the earlier task
        /// has completed; otherwise it returns the running task.
        /// </summary>
        private Task SyncOpenLaybyDataTaskProcess()
        {
            try
            {
                if (syncOpenLaybyDataTask == null)
                {
                    syncOpenLaybyDataTask = Task.Factory.StartNew(() =>
                    {
                        SyncOpenLaybyData();
                    });
                }
                else if (syncOpenLaybyDataTask.IsCompleted)
                {
                    syncOpenLaybyDataTask = Task.Factory.StartNew(() =>
                    {
                        SyncOpenLaybyData();
                    });
                }
            }
            catch (Exception ex) { LogSync("Error occured during sync open layby data ", ex); }
            return syncOpenLaybyDataTask;
        }
        /// <summary>
        /// Replaces the terminal's copies of lay-bys the server reports as changed since the last
        /// lay-by sync. Each copy includes the header, lines, customer transaction, payments and
        /// journals. Local rows get new ids as they are inserted, and the lines are repointed to
        /// those ids.
        /// </summary>
        private void SyncOpenLaybyData()
        {
            try
            {
                lock (SystemVariables.objSyncCustomerTransDtDataLock)
                {
                    string XMLPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";

                    if (File.Exists(XMLPath) && objTerminalServerConfiguration != null)
                    {
                        bool isSuccess = true;
                        string _connectionString = MakeConnectionString(objTerminalServerConfiguration.ServerName, objTerminalServerConfiguration.Database, objTerminalServerConfiguration.UserName, objTerminalServerConfiguration.Password);
                        string tableName = "tblOrderDoc";
                        // The last sync time stored under tblOrderDoc bounds which lay-bys the
                        // server returns; null is passed through to GetLaybyForSync.
                        var syncSuccessDateTime = GetPOSSyncDate(tableName);
                        POSDashboardDB objPOSDashboardDB = new POSDashboardDB(_connectionString);
                        DataTable orderDocDataTable = objPOSDashboardDB.GetLaybyForSync(syncSuccessDateTime).Result;
                        orderDocDataTable.TableName = "tblOrderDoc";
                        for (var i = 0; i < orderDocDataTable.Rows.Count; i++)
                        {
                            try
                            {
                                // serverDocId stays the server's document number for every
                                // download below, while docId may be replaced by the terminal's
                                // own number for local checks and deletes.
                                var docId = orderDocDataTable.Rows[i]["strOrdDocID"].ToString();
                                var serverDocId = docId;
                                if (orderDocDataTable.Rows[i]["uidSessionID"] != DBNull.Value)
                                {
                                    // A lay-by that came from this terminal is matched by its
                                    // session uid. The locally saved document number is used
                                    // instead of the server's strOrdDocID for the local checks
                                    // and delete; the server's rows are read by its own number.
                                    Guid id = Guid.Parse(orderDocDataTable.Rows[i]["uidSessionID"].ToString());
                                    string savedDocNumber = _posDashboardDB.GetOrderDocIdByUid(id).Result;
                                    if (!string.IsNullOrEmpty(savedDocNumber))
                                    {
                                        docId = savedDocNumber;
                                    }
                                }
                                // A cleared lay-by only has its local cleared flag set; nothing is
                                // downloaded for it.
                                if (Convert.ToBoolean(orderDocDataTable.Rows[i]["bitCleared"]))
                                {
                                    _posDashboardDB.UpdateLaybyBitClearedFlag(docId);
                                    continue;
                                }
                                // When the terminal reports this document as open, its local copy
                                // is left as it is and nothing is downloaded for it.
                                if (_posDashboardDB.IsOpenDocument(docId).Result)
                                {
                                    continue;
                                }
                                // The existing local copy is deleted before the rows are
                                // downloaded again, so the inserts below do not duplicate it.
                                _posDashboardDB.DeleteExistingOpenLayby(docId);
                                DataTable dtOrderDoc = new DataTable();
                                // Clone copies only the schema, and ImportRow then adds this one
                                // header row, so only the current lay-by is written to the
                                // terminal.
                                dtOrderDoc = orderDocDataTable.Clone();
                                dtOrderDoc.ImportRow(orderDocDataTable.Rows[i]);

                                DataTable dtOrderDocDT = objPOSDashboardDB.DownloadOrderDocDtData(serverDocId).Result;
                                dtOrderDocDT.TableName = "tblOrderDocDT";
                                DataTable dtCustTransHeader = objPOSDashboardDB.DownloadCustTransData(serverDocId).Result;
                                dtCustTransHeader.TableName = "tblCustTrans";
                                DataTable dtCustTransLine = new DataTable();
                                DataTable dtCustPayment = new DataTable();
                                DataTable dtJournal = new DataTable();
                                DataTable dtJournalEnt = new DataTable();
                                string strCustTransID = string.Empty;
                                string strJourID = string.Empty;
                                // Only the first customer transaction header returned for the
                                // lay-by is copied, and its lines are downloaded by that header's
                                // id.
                                if (dtCustTransHeader.Rows.Count > 0)
                                {
                                    long lngCustTransID = Convert.ToInt64(dtCustTransHeader.Rows[0]["lngCustTrID"]);
                                    dtCustTransLine = objPOSDashboardDB.DownloadCustTransDTData(lngCustTransID).Result;
                                    List<long> lngCustPayIDs = new List<long>();
                                    List<long> lngJourIDs = new List<long>();
                                    // Each line with a payment adds its id to the list, and the
                                    // whole list is downloaded again. For example, ids 7 and 9
                                    // give requests for "7" then "7,9", so the last download holds
                                    // every payment. Journals are collected the same way.
                                    foreach (DataRow dr in dtCustTransLine.Rows)
                                    {
                                        if (dr["lngCustPayID"] != DBNull.Value)
                                        {
                                            lngCustPayIDs.Add(Convert.ToInt64(dr["lngCustPayID"]));
                                            strCustTransID = string.Join(",", lngCustPayIDs);
                                            dtCustPayment = objPOSDashboardDB.DownloadCustPayData(strCustTransID).Result;
                                            if (dtCustPayment.Rows.Count > 0)
                                            {
                                                foreach (DataRow drCustPay in dtCustPayment.Rows)
                                                {
                                                    lngJourIDs.Add(Convert.ToInt64(drCustPay["lngJourID"]));
                                                }
                                                strJourID = string.Join(",", lngJourIDs);
                                                dtJournal = objPOSDashboardDB.DownloadJournalData(strJourID).Result;
                                                dtJournalEnt = objPOSDashboardDB.DownloadJournalEntData(strJourID).Result;
                                            }
                                        }
                                    }
                                }

                                // Suppress runs the writes inside this scope outside any ambient
                                // transaction, with the terminal repository making each insert on
                                // its own.
                                using (TransactionScope objTransaction = new TransactionScope(TransactionScopeOption.Suppress, new TransactionOptions { IsolationLevel = System.Transactions.IsolationLevel.ReadUncommitted }))
                                {
                                    _posDashboardDB.SyncDefaultDataMainServerToLocalServer(dtOrderDoc);
                                    _posDashboardDB.SyncDefaultDataMainServerToLocalServer(dtOrderDocDT);
                                    if (dtCustTransHeader.Rows.Count > 0)
                                    {

                                        // A DataRow cell is never C# null (an empty cell is
                                        // DBNull), so the condition always stores null, clearing
                                        // the invoice reference on the header before it is
                                        // inserted.
                                        dtCustTransHeader.Rows[0]["strInvDocID"] = dtCustTransHeader.Rows[0]["strInvDocID"] != null ? null : dtCustTransHeader.Rows[0]["strInvDocID"];
                                        // The header insert returns the terminal's new transaction
                                        // id, and every line is repointed to it.
                                        int custTransId = _posDashboardDB.InsertCustTransData(dtCustTransHeader).Result;
                                        foreach (DataRow dr in dtCustTransLine.Rows)
                                        {
                                            dr["lngCustTrID"] = custTransId;
                                            if (dr["lngCustPayID"] != DBNull.Value)
                                            {
                                                long SelectedCustPayId = Convert.ToInt64(dr["lngCustPayID"]);
                                                // CopyToDataTable throws when no payment row matches
                                                // the id. The per-lay-by catch then logs the error
                                                // and marks the whole run as failed.
                                                DataTable dtCustPaymentFiltered = dtCustPayment.AsEnumerable().Where(s => s.Field<long>("lngCustPayID") == SelectedCustPayId).CopyToDataTable();
                                                if (dtCustPaymentFiltered.Rows.Count > 0)
                                                {
                                                    long SelectedJournalId = Convert.ToInt64(dtCustPaymentFiltered.Rows[0]["lngJourID"]);
                                                    DataTable dtJournalFiltered = dtJournal.AsEnumerable().Where(s => s.Field<long>("lngJourID") == SelectedJournalId).CopyToDataTable();
                                                    DataTable dtJournalEntFiltered = dtJournalEnt.AsEnumerable().Where(s => s.Field<long>("lngJourID") == SelectedJournalId).CopyToDataTable();
                                                    if (dtJournalFiltered.Rows.Count > 0)
                                                    {
                                                        long previousJournalID = Convert.ToInt64(dtJournalFiltered.Rows[0]["lngJourID"]);
                                                        // The journal is inserted first so its new id can be
                                                        // written into the payment row and into the journal
                                                        // entries, which referenced the server's old id.
                                                        int journalId = _posDashboardDB.InsertJornalData(dtJournalFiltered).Result;
                                                        dtCustPaymentFiltered.Rows[0]["lngJourID"] = journalId;
                                                        foreach (DataRow drTemp in dtJournalEntFiltered.Rows)
                                                        {
                                                            if (Convert.ToInt64(drTemp["lngJourID"]) == previousJournalID)
                                                            {
                                                                drTemp["lngJourID"] = journalId;
                                                            }
                                                        }
                                                    }
                                                    // The payment insert returns the terminal's new
                                                    // payment id, and the transaction line is repointed
                                                    // to it before the lines are written.
                                                    int custPayId = _posDashboardDB.InsertCustPayData(dtCustPaymentFiltered).Result;
                                                    dr["lngCustPayID"] = custPayId;

                                                    // The journal entries are written after their
                                                    // lngJourID was updated, so they refer to the
                                                    // journal inserted just above.
                                                    dtJournalEntFiltered.TableName = "tblJournalEnt";
                                                    _posDashboardDB.SyncDefaultDataMainServerToLocalServer(dtJournalEntFiltered);
                                                }
                                            };

                                        }
                                        dtCustTransLine.TableName = "tblCustTransDT";
                                        _posDashboardDB.SyncDefaultDataMainServerToLocalServer(dtCustTransLine);
                                    }
                                    objTransaction.Complete();
                                }
                            }
                            catch (Exception ex)
                            {
                                // Any lay-by that fails keeps the lay-by sync time from advancing,
                                // so the same time window is requested again on the next download.
                                isSuccess = false;
                                LogSync("Error occured during download and stored layby", ex);
                            }
                        }
                        if (isSuccess)
                        {
                            _terminalSetupDB.UpdatePOSSyncStatus("success", "", DateTime.Now, tableName);
                        }
                    }
                }
            }
            catch (Exception ex) { LogSync("Error occured during download layby data ", ex); }
        }
        #endregion
        /// <summary>
        /// Opens the shared tax connection on first use with the base class connection string, or
        /// reopens it when it is closed. Open errors are rethrown to the caller, which is inside
        /// the document loop.
        /// </summary>
        public void GetConnection()
        {
            try
            {
                if (connect == null)
                {
                    connect = new SqlConnection(GetConnectionString());
                    connect.Open();
                }
                else if (connect.State == ConnectionState.Closed)
                {
                    connect.Open();
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Builds a SQL Server connection string with SQL authentication, persist security info,
        /// MultipleActiveResultSets and application name Palladium. The four values are inserted as
        /// given.
        /// </summary>
        private string MakeConnectionString(string dBServer, string dbName, string dBUserID, string dBPassword)
        {
            StringBuilder _connString = new StringBuilder();
            _connString.Append("data source=" + dBServer + ";");
            _connString.Append("initial catalog=" + dbName + ";");
            _connString.Append("persist security info=True;");
            _connString.Append("user id=" + dBUserID + ";password=" + dBPassword + ";");
            _connString.Append("MultipleActiveResultSets=True;");
            _connString.Append("App=Palladium");
            return _connString.ToString();
        }
        /// <summary>
        /// True when CommonFunctions.CheckNet reports a connection; an exception from the check
        /// counts as no connection.
        /// </summary>
        public bool IsServiceAvailable
        {
            get
            {
                bool blnIsConnected = false;
                try
                {
                    return CommonFunctions.CheckNet();
                }
                catch (Exception) { }
                return blnIsConnected;
            }
        }
        /// <summary>
        /// Loads the server settings from the terminal and decrypts the four connection values with
        /// the ownership key. If the read itself fails, the field stays null and every push and
        /// download skips its work.
        /// </summary>
        private void BindServerDetails()
        {
            try
            {
                objTerminalServerConfiguration = _posDashboardDB.GetTerminalServerConfiguration();
                if (objTerminalServerConfiguration != null)
                {
                    objTerminalServerConfiguration.Database = objTerminalServerConfiguration.Database.DecryptString(SystemVariables.PL_EncryptKeyOwnership);
                    objTerminalServerConfiguration.ServerName = objTerminalServerConfiguration.ServerName.DecryptString(SystemVariables.PL_EncryptKeyOwnership);
                    objTerminalServerConfiguration.UserName = objTerminalServerConfiguration.UserName.DecryptString(SystemVariables.PL_EncryptKeyOwnership);
                    objTerminalServerConfiguration.Password = objTerminalServerConfiguration.Password.DecryptString(SystemVariables.PL_EncryptKeyOwnership);
                }
            }
            catch { }
        }

        /// <summary>
        /// Compares the product version in the terminal database with the server's. A mismatch or
        /// missing setup returns false and clears the pending flag, so CheckTerminalDatabaseVersion
        /// keeps returning false without checking again.
        /// </summary>
        public bool IsValidDatabaseVersion()
        {
            try
            {
                // The pending flag is cleared before the comparison, so only the offline path
                // below asks for a later re-check.
                if (IsServiceAvailable)
                {
                    isVersionCheckPending = false;
                    string XMLPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
                    // Without the setup XML or the server settings, the version counts as invalid.
                    if (File.Exists(XMLPath) && objTerminalServerConfiguration != null)
                    {
                        POSDashboardDB objPOSDashboardDB = new POSDashboardDB(MakeConnectionString(objTerminalServerConfiguration.ServerName, objTerminalServerConfiguration.Database, objTerminalServerConfiguration.UserName, objTerminalServerConfiguration.Password));

                        var lngClientVersion = _posDashboardDB.GetProductVersion().Result;
                        var lngServerVersion = objPOSDashboardDB.GetProductVersion().Result;
                        if (lngClientVersion == lngServerVersion)
                        {
                            return true;
                        }
                        else
                        {
                            LogSync($"Terminal version {lngClientVersion.ToString()} is out of sync with Server version {lngServerVersion.ToString()} ");
                            return false;
                        }
                    }
                    else
                    {
                        return false;
                    }
                }
                // With no connection the version check returns true and is repeated once the
                // connection returns. Sync itself is still gated by IsServiceAvailable on every tick.
                isVersionCheckPending = true;
                return true;
            }
            catch (Exception ex) { LogSync("Error in validdate database version method", ex); }
            return false;
        }
        /// <summary>
        /// Repeats the version comparison only while the constructor's check is pending because it
        /// ran offline. Otherwise it returns the cached result.
        /// </summary>
        private bool CheckTerminalDatabaseVersion()
        {
            if (isVersionCheckPending)
            {
                IsValidTerminalDatabaseVersion = IsValidDatabaseVersion();
            }
            return IsValidTerminalDatabaseVersion;
        }
        /// <summary>
        /// Reads the download period in minutes from the terminal. On failure the field keeps its
        /// current value, which StartSync turns into 30 if it is zero.
        /// </summary>
        public void GetOfflinePOSServerDataDownloadPeriod()
        {
            try
            {
                this.ServerDataDownloadPeriod = _posDashboardDB.GetOfflinePOSServerDataDownloadPeriod().Result;
            }
            catch (Exception ex)
            {
                LogSync("Error occured during download period get", ex);
            }
        }
        #region Email
        /// <summary>
        /// Renders the invoice report as PDF and emails it to the customer. Email details are
        /// looked up on the terminal by the number the invoice was saved under. When no details are
        /// found, nothing is done. Any error, including missing company data or an unknown printer,
        /// is logged and no email is sent.
        /// </summary>
        public void SendInvoiceEmail(SalesHelperEntity salesHelperEntity, string docNumber)
        {
            try
            {
                // The terminal's stored email details supply the address, the customer name and
                // the grand total used for the title below.
                DocumentsEmailDetails documentsEmailDetails = _posDashboardDB.GetDocumentsEmailDetails(docNumber, DocumentTypeEnum.Invoice).Result;
                if (documentsEmailDetails != null)
                {
                    var amount = documentsEmailDetails.GrandTotal;
                    var emailCusName = documentsEmailDetails.Customer;

                    string custEmail = documentsEmailDetails.EmailId;
                    bool newsletters = documentsEmailDetails.IsNewsSubscribed;
                    // For report save
                    string reportPath = string.Empty;
                    string printerName = string.Empty;
                    // The report comes from the POS form set when one is set; otherwise the
                    // default invoice report next to the executing assembly is used.
                    FormsSets formset = new FormsSets(false, "");
                    formset.FetchPOSReportsPath("POS");
                    if (!string.IsNullOrEmpty(formset.POS))
                    {
                        reportPath = formset.POS;
                    }
                    else
                    {
                        reportPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\\Reports\\arEntInvoice_CPL.rdlx";
                    }
                    if (!string.IsNullOrEmpty(formset.PrinterPOS))
                    {
                        printerName = formset.PrinterPOS;
                    }
                    // to save
                    FileInfo reportDef_File = new FileInfo(reportPath);
                    PageReport pageR = new PageReport(reportDef_File);
                    pageR.ResourceLocator = new CustomSubreportLocator();
                    GrapeCity.ActiveReports.Document.PageDocument doc = new GrapeCity.ActiveReports.Document.PageDocument(pageR);
                    // The report's first data source is pointed at the current connection string,
                    // so the report's queries run against that database.
                    doc.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                    // Missing company data throws, and the outer catch logs it, so no email is
                    // sent for this invoice.
                    CompanyEntity companyDet = this._posDashboardDB.GetCompanyData().Result;
                    if (companyDet == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.Name;
                        // Each parameter is added only when the report declares it, so custom
                        // reports with fewer parameters still render.
                        if (doc.Parameters["CoName"] != null) { doc.Parameters["CoName"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.Street1;
                        if (doc.Parameters["CoAddress1"] != null) { doc.Parameters["CoAddress1"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.Street2;
                        if (doc.Parameters["CoAddress2"] != null) { doc.Parameters["CoAddress2"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.City;
                        if (doc.Parameters["CoCity"] != null) { doc.Parameters["CoCity"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.Province;
                        if (doc.Parameters["CoProvince"] != null) { doc.Parameters["CoProvince"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.Postal;
                        if (doc.Parameters["CoPostal"] != null) { doc.Parameters["CoPostal"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.Phone1;
                        if (doc.Parameters["CoPhone1"] != null) { doc.Parameters["CoPhone1"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.Fax;
                        if (doc.Parameters["CoFax"] != null) { doc.Parameters["CoFax"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.Email;
                        if (doc.Parameters["CoEmail"] != null) { doc.Parameters["CoEmail"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.CK;
                        if (doc.Parameters["CoCK"] != null) { doc.Parameters["CoCK"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyDet.VAT;
                        if (doc.Parameters["CoVAT"] != null) { doc.Parameters["CoVAT"].Values.Add(co); }
                    }

                    {
                        ParameterValue pm = new ParameterValue();
                        pm.Value = docNumber;
                        if (doc.Parameters["SQDocNumber"] != null) { doc.Parameters["SQDocNumber"].Values.Add(pm); }
                    }

                    {
                        ParameterValue pm = new ParameterValue();
                        pm.Value = emailCusName;
                        if (doc.Parameters["SQCustName"] != null) { doc.Parameters["SQCustName"].Values.Add(pm); }
                    }

                    string _tableName = "tblInvoiceDocDT";
                    string _columnName = "strInvDocID";
                    // The number is wrapped in single quotes with embedded quotes doubled. For
                    // example, O'B becomes 'O''B', which GetLocationCriteria uses to build the SQL
                    // location filter.
                    string _selectedCriteria = "'" + (docNumber ?? string.Empty).Replace("'", "''") + "'";
                    string strSelectCriteria = _commonAccessDB.GetLocationCriteria(_tableName, _columnName, _selectedCriteria, "strLocation").Result;
                    if (!string.IsNullOrEmpty(strSelectCriteria))
                    {
                        ParameterValue value = new ParameterValue();
                        value.Value = strSelectCriteria;
                        if (doc.Parameters["SQLocationCriteria"] != null) { doc.Parameters["SQLocationCriteria"].Values.Add(value); }
                    }
                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = SystemVariables.PL_HomeCurrencySymbol;
                        if (doc.Parameters["CoCurrency"] != null) { doc.Parameters["CoCurrency"].Values.Add(co); }
                    }
                    // A negative grand total changes the report title to CREDIT NOTE.
                    string title = "TAX INVOICE";
                    if (amount < 0)
                        title = "CREDIT NOTE";

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = title;
                        if (doc.Parameters["Title"] != null) { doc.Parameters["Title"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = salesHelperEntity.SavingOnCashOnTender;
                        if (doc.Parameters["CashDiscountSaving"] != null) { doc.Parameters["CashDiscountSaving"].Values.Add(co); }
                    }

                    // An invalid printer name surfaces as InvalidPrinterException, which the outer
                    // catch logs, so no email is sent.
                    if (!string.IsNullOrEmpty(printerName))
                    {
                        try
                        {
                            doc.Printer.PrinterName = printerName;
                        }
                        catch (Exception ex)
                        {
                            throw new NorreLio.Palladium.Common.Settings.InvalidPrinterException(printerName);
                        }
                    }

                    //  Send Email
                    var attachments1 = new List<string>();
                    // Files linked to the invoice's items are written to disk and sent as extra
                    // attachments.
                    attachments1 = GetItemAttachmentList(ARSalesType.Sales, salesHelperEntity);
                    Email email = new Email();
                    // The PDF goes into the internet cache folder, named after the company name
                    // and the document number.
                    var Folder = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache);

                    var ReportFileName = Folder + "\\" + ExportReports.ReplaceUnwantedCharaters(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName) + " " + docNumber + ".pdf";
                    GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport pdfExport = new GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport();
                    pdfExport.Export(doc, ReportFileName);
                    ExportReports.EncryptPDF(ReportFileName, "");
                    email.GetCompanyOptions();
                    email._isNoPreview = true;
                    // A CN prefix sends the credit note subject and the CN email template; every
                    // other number uses the standard template and the Invoice subject.
                    if (docNumber.StartsWith("CN"))
                    {
                        email.SendMail(custEmail, "Credit Note " + docNumber + " from " + NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, (formset.ReceivablesEmailCN), ReportFileName, attachments1);
                    }
                    else
                    {
                        email.SendMail(custEmail, "Invoice " + docNumber + " from " + NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, (formset.ReceivablesEmailST), ReportFileName, attachments1);
                    }
                    try
                    {
                        if (doc != null)
                        {
                            doc = null;
                        }

                        // The document reference is dropped and a collection forced to release
                        // report resources after each send; errors here are ignored.
                        GC.WaitForPendingFinalizers();
                        GC.Collect();

                    }
                    catch (Exception ex) { }
                }
            }
            catch (Exception ex)
            {
                LogSync("Error occured during email send", ex);
            }
        }
        /// <summary>
        /// Renders and emails a sales order, quote or lay-by. The two flags pick the report, the
        /// title and the attachment type, and the number's prefix picks the subject. Errors are
        /// logged and no email is sent.
        /// </summary>
        public void SendOrderEmail(bool isLB, bool isSO, SalesHelperEntity salesHelperEntity, string docNumber)
        {
            try
            {
                string posSO = "POSSO";
                string posSQ = "POSSQ";
                string posLB = "POSLB";
                string docType = "SALES ORDER";
                ARSalesType aRSalesType = ARSalesType.SalesOrder;
                DocumentTypeEnum documentType = DocumentTypeEnum.SalesOrder;
                // When isSO is false, the document is treated as a quote, and the quote document
                // type is used for the email details lookup.
                if (!isSO)
                {
                    docType = "SALES QUOTE";
                    aRSalesType = ARSalesType.SalesQuote;
                    documentType = DocumentTypeEnum.Quote;
                }
                // A lay-by comes in with isSO false, so it has already taken the quote settings.
                // Only the title and sales type are changed here, and documentType stays Quote for
                // the email details lookup.
                if (isLB)
                {
                    docType = "LAY-BY";
                    aRSalesType = ARSalesType.Layby;
                }

                // No email details found on the terminal means no report and no email.
                DocumentsEmailDetails documentsEmailDetails = _posDashboardDB.GetDocumentsEmailDetails(docNumber, documentType).Result;
                if (documentsEmailDetails != null)
                {
                    string emailCusName = documentsEmailDetails.Customer;
                    string custEmail = documentsEmailDetails.EmailId;
                    string printerName = string.Empty;
                    string reportPath = string.Empty;

                    string cur = SystemVariables.PL_HomeCurrencyCode;

                    bool newsletters = documentsEmailDetails.IsNewsSubscribed;
                    var attachments = new List<string>();
                    // Item attachments are written before the report is chosen, using the sales
                    // type set from the flags.
                    attachments = GetItemAttachmentList(aRSalesType, salesHelperEntity);
                    FormsSets formset = new FormsSets(false, "");
                    // Each type reads its own POS form set entry and printer, falling back to a
                    // report next to the executing assembly. Orders and quotes share the same
                    // fallback report.
                    if (isLB)
                    {
                        formset.FetchPOSReportsPath(posLB);
                        if (!string.IsNullOrEmpty(formset.POSLB))
                        {
                            reportPath = formset.POSLB;
                        }
                        else
                        {
                            reportPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\\Reports\\arEntLay-By_CPL.rdlx";
                        }
                        if (!string.IsNullOrEmpty(formset.PrinterPOSLB))
                        {
                            printerName = formset.PrinterPOSLB;
                        }
                    }
                    else if (isSO)
                    {

                        formset.FetchPOSReportsPath(posSO);
                        if (!string.IsNullOrEmpty(formset.POSSO))
                        {
                            reportPath = formset.POSSO;
                        }
                        else
                        {
                            reportPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\\Reports\\arEntOrderAndQuote_CPL.rdlx";
                        }
                        if (!string.IsNullOrEmpty(formset.PrinterPOSSO))
                        {
                            printerName = formset.PrinterPOSSO;
                        }
                    }
                    else
                    {
                        formset.FetchPOSReportsPath(posSQ);
                        if (!string.IsNullOrEmpty(formset.POSSQ))
                        {
                            reportPath = formset.POSSQ;
                        }
                        else
                        {
                            reportPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\\Reports\\arEntOrderAndQuote_CPL.rdlx";
                        }
                        if (!string.IsNullOrEmpty(formset.PrinterPOSSQ))
                        {
                            printerName = formset.PrinterPOSSQ;
                        }
                    }

                    FileInfo reportDef_File = new FileInfo(reportPath);
                    PageReport pageR = new PageReport(reportDef_File);
                    pageR.ResourceLocator = new CustomSubreportLocator();
                    GrapeCity.ActiveReports.Document.PageDocument doc = new GrapeCity.ActiveReports.Document.PageDocument(pageR);
                    string t1 = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;
                    // The report's first data source is pointed at the current connection string,
                    // as for invoices.
                    doc.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = t1;

                    CompanyEntity companyEntity = this._posDashboardDB.GetCompanyData().Result;
                    if (companyEntity == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value =  companyEntity.Name;
                        if (doc.Parameters["CoName"] != null) { doc.Parameters["CoName"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.Street1;
                        if (doc.Parameters["CoAddress1"] != null) { doc.Parameters["CoAddress1"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.Street2;
                        if (doc.Parameters["CoAddress2"] != null) { doc.Parameters["CoAddress2"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.City;
                        if (doc.Parameters["CoCity"] != null) { doc.Parameters["CoCity"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.Province;
                        if (doc.Parameters["CoProvince"] != null) { doc.Parameters["CoProvince"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.Postal;
                        if (doc.Parameters["CoPostal"] != null) { doc.Parameters["CoPostal"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.Phone1;
                        if (doc.Parameters["CoPhone1"] != null) { doc.Parameters["CoPhone1"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.Fax;
                        if (doc.Parameters["CoFax"] != null) { doc.Parameters["CoFax"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.Email;
                        if (doc.Parameters["CoEmail"] != null) { doc.Parameters["CoEmail"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.CK;
                        if (doc.Parameters["CoCK"] != null) { doc.Parameters["CoCK"].Values.Add(co); }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = companyEntity.VAT;
                        if (doc.Parameters["CoVAT"] != null) { doc.Parameters["CoVAT"].Values.Add(co); }
                    }

                    {
                        ParameterValue pm = new ParameterValue();
                        pm.Value = docNumber;
                        if (doc.Parameters["SQDocNumber"] != null) { doc.Parameters["SQDocNumber"].Values.Add(pm); }
                    }

                    {
                        ParameterValue pm = new ParameterValue();
                        pm.Value = emailCusName;
                        if (doc.Parameters["SQCustName"] != null) { doc.Parameters["SQCustName"].Values.Add(pm); }
                    }
                    {
                        ParameterValue pm = new ParameterValue();
                        pm.Value = docType;
                        if (doc.Parameters["Title"] != null) { doc.Parameters["Title"].Values.Add(pm); }
                    }
                    string _tableName = "tblOrderDocDT";
                    string _columnName = "strOrdDocID";
                    string _selectedCriteria = "'" + (docNumber ?? string.Empty).Replace("'", "''") + "'";
                    string strSelectCriteria = _commonAccessDB.GetLocationCriteria(_tableName, _columnName, _selectedCriteria, "strLocation").Result;
                    if (!string.IsNullOrEmpty(strSelectCriteria))
                    {
                        ParameterValue value = new ParameterValue();
                        value.Value = strSelectCriteria;
                        if (doc.Parameters["SQLocationCriteria"] != null) { doc.Parameters["SQLocationCriteria"].Values.Add(value); }
                    }

                    // Lay-bys also show the receipt, deposit and balance due, formatted in the
                    // home currency code.
                    if (isLB)
                    {
                        var result = _posDashboardDB.GetReceiptAmountDetails(docNumber).Result;
                        if (result != null)
                        {
                            {
                                ParameterValue value = new ParameterValue();
                                value.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(result.ReceiptAmount, cur).ToString();
                                // These three parameters are indexed without a null check. A
                                // lay-by report must therefore declare them, or the call throws
                                // and the outer catch logs it.
                                doc.Parameters["ReceiptAmount"].Values.Add(value);
                            }

                            {
                                ParameterValue value = new ParameterValue();
                                value.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(result.DepositAmount, cur).ToString();
                                doc.Parameters["DepositAmount"].Values.Add(value);
                            }

                            {
                                ParameterValue value = new ParameterValue();
                                value.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(result.BalanceDue, cur).ToString();
                                doc.Parameters["BalanceDue"].Values.Add(value);
                            }
                        }
                    }

                    {
                        ParameterValue co = new ParameterValue();
                        co.Value = SystemVariables.PL_HomeCurrencySymbol;
                        if (doc.Parameters["CoCurrency"] != null) { doc.Parameters["CoCurrency"].Values.Add(co); }
                    }

                    if (!string.IsNullOrEmpty(printerName))
                    {
                        try
                        {
                            doc.Printer.PrinterName = printerName;
                        }
                        catch (Exception ex)
                        {
                            throw new NorreLio.Palladium.Common.Settings.InvalidPrinterException(printerName);
                        }
                    }

                    //  Send email
                    Email email = new Email();
                    var Folder = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache);

                    var ReportFileName = Folder + "\\" + ExportReports.ReplaceUnwantedCharaters(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName) + " " + docNumber + ".pdf";
                    GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport pdfExport = new GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport();
                    pdfExport.Export(doc, ReportFileName);
                    ExportReports.EncryptPDF(ReportFileName, "");
                    email.GetCompanyOptions();
                    email._isNoPreview = true;
                    // Only LB, SO and QU numbers are emailed. A number with any other prefix still
                    // has its PDF exported, but no mail is sent.
                    if (docNumber.StartsWith("LB"))
                    {
                        email.SendMail(custEmail, "Lay-By " + docNumber + " from " + NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, (formset.ReceivablesEmailST), ReportFileName, (attachments));
                    }
                    else if (docNumber.StartsWith("SO"))
                    {
                        email.SendMail(custEmail, "Sales Order " + docNumber + " from " + NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, (formset.ReceivablesEmailST), ReportFileName, (attachments));
                    }
                    else if (docNumber.StartsWith("QU"))
                    {
                        email.SendMail(custEmail, "Sales Quote " + docNumber + " from " + NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, (formset.ReceivablesEmailST), ReportFileName, (attachments));
                    }
                    try
                    {
                        if (doc != null)
                        {
                            doc = null;
                        }

                        GC.WaitForPendingFinalizers();
                        GC.Collect();

                    }
                    catch (Exception ex) { }
                }
            }
            catch (Exception ex)
            {
                LogSync("Error occured during email send", ex);
            }
        }
        /// <summary>
        /// Writes every file linked to the document's items into the export directory and returns
        /// their paths. The sales type picks the document type the files are linked under. On any
        /// error it shows an error dialog and returns an empty list.
        /// </summary>
        public List<string> GetItemAttachmentList(ARSalesType aRSalesType, SalesHelperEntity salesHelperEntity)
        {
            List<string> str = new List<string>();

            try
            {
                string documentNumber;
                int type = (int)Common.Enums.DocumentTypeEnum.Invoice;
                int itemLinkedType = (int)DocumentLinkType.ItemLinked;
                // Sales maps to Invoice, orders and lay-bys to Order, and quotes to Quote; any
                // other sales type uses 1.
                if (aRSalesType == ARSalesType.Sales)
                {
                    type = (int)Common.Enums.DocumentTypeEnum.Invoice;
                }
                else if (aRSalesType == ARSalesType.SalesOrder || aRSalesType == ARSalesType.Layby)
                {
                    type = (int)Common.Enums.DocumentTypeEnum.Order;
                }
                else if (aRSalesType == ARSalesType.SalesQuote)
                {
                    type = (int)Common.Enums.DocumentTypeEnum.Quote;
                }
                else
                {
                    type = 1;
                }

                // Lines with a blank item number are skipped. Every other line's item number is
                // used to look up linked files.
                if (salesHelperEntity.SalesEntities != null && salesHelperEntity.SalesEntities.Count > 0)
                {
                    for (int i = 0; i < salesHelperEntity.SalesEntities.Count; i++)
                    {
                        if (!string.IsNullOrWhiteSpace(salesHelperEntity.SalesEntities.ElementAt(i).Number))
                        {
                            documentNumber = salesHelperEntity.SalesEntities.ElementAt(i).Number;
                            // Files linked to the item for this document type are fetched from the
                            // terminal database with their contents.
                            var itemAttachmentList = new List<FileEntity>((_posDashboardDB.GetFileInfo(documentNumber, type, itemLinkedType).Result));
                            foreach (var item in itemAttachmentList)
                            {
                                byte[] file = item.File;
                                int length = file.Length;
                                // Files are written under their stored name, so two items with
                                // files of the same name write to the same path, and the later
                                // file replaces the earlier one.
                                string writePath = System.IO.Path.Combine(ExportReports.GetDirectoryPath(), item.FileName);
                                System.IO.FileStream fs = new System.IO.FileStream(writePath, System.IO.FileMode.Create, System.IO.FileAccess.Write);
                                fs.Write(file, 0, length);
                                fs.Close();
                                if (System.IO.File.Exists(writePath))
                                {
                                    str.Add(writePath);
                                }
                            }
                        }
                    }
                }
                return str;
            }
            catch (Exception ex)
            {
                // Shows an error dialog instead of logging, then returns no attachments, so the
                // email step goes on without them.
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
                str = new List<string>();
                return str;
            }
        }

        #endregion
    }
}
