/*
 * Backs the POS sales screen. Most document reads and postings go to a SalesService made fresh for
 * each call, while drawer sessions, terminal numbering, the offline queues and lay-by transfer run
 * as SQL here through the inherited helpers. A sale is posted by SalesService first; then, in one
 * transaction of its own, each tender that is not the account tender is paid against the invoice's
 * customer transaction and stored as a split payment, and its cash goes into the drawer session. A
 * terminal queues documents and user changes as text in tblOffline tables, reads back those not
 * marked synced, and records status or errors on each row. Lay-bys move as DataTables: the
 * terminal deletes its copy of an open lay-by, inserts the downloaded rows and returns the new
 * transaction, payment and journal ids.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.AutoComplete;
using Palladium.Entities.PointOfSale;
using static NorreLio.Palladium.Common.Tax.modTxFunctions;

namespace Palladium.BusinessService.PointOfSale
{
    /// <summary>
    /// The POS sales screen. Its documents are the sales documents (SalesService posts them); a POS
    /// sale also goes into the drawer session (tblPOSDrsDT, the session's current value) with the
    /// tenders it was paid by (tblInvoiceDocSplitPmt), each paid at once into its tender's
    /// account. A terminal keeps its sales, orders, quotes and user changes (tblOffline…DT) until
    /// they are sent on, and takes open lay-bys down from the head office.
    /// </summary>
    public class POSDashboardService : ServiceBase
    {
        /// <summary>
        /// Null after the default constructor. When set, the SalesService and TerminalSetupService
        /// instances made here open the same database.
        /// </summary>
        private readonly string _connectionString;

        /// <summary>
        /// The base helpers use their default connection, and the services made here use theirs.
        /// </summary>
        public POSDashboardService()
        {
        }

        /// <summary>
        /// The connection string goes to the base helpers and is kept for the services this class
        /// creates.
        /// </summary>
        public POSDashboardService(string connectionString) : base(connectionString)
        {
            _connectionString = connectionString;
        }

        /// <summary>
        /// Each use builds a new SalesService, so nothing is cached between calls. An empty or null
        /// connection string falls back to its default constructor.
        /// </summary>
        private SalesService Sales => string.IsNullOrEmpty(_connectionString) ? new SalesService() : new SalesService(_connectionString);

        /// <summary>
        /// Null inactive flags count as active. Columns bind through the map SplitPaymentsService
        /// defines, so both read currencies alike.
        /// </summary>
        public IEnumerable<CurrencyEntity> GetAllCurrencies() => Query<CurrencyEntity>("SELECT * FROM tblCurrency WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strCurrency", null, SplitPaymentsService.CurrencyMap);

        /// <summary>The item (by number or bar code) as a POS line takes it: price on the list, stock at the location, cost.</summary>
        public InvEntity GetPOSInventoryData(string part, string barCode, string priceList, string docNumber, DateTime date, int calcInvLevel, int calcLPP, string location)
        {
            // A blank part number falls back to the bar code, and null price list or location
            // become empty strings. The lookup itself is CommonService's.
            return new CommonService().GetInventoryData(new InventoryDataEntity { Part = string.IsNullOrEmpty(part) ? barCode : part, PriceList = priceList ?? "", CalcInvLevel = calcInvLevel, CalcLPP = calcLPP, InvLocation = location ?? "" });
        }

        /// <summary>
        /// The members from here down to the location-security lookup mostly pass straight through
        /// to SalesService, on this instance's connection when one was given.
        /// </summary>
        public IEnumerable<PriceListByStartEndDateEntity> GetPriceListByDocDate(string partNumber, string priceList) => Sales.GetPriceListByDocDate(partNumber, priceList);
        public string FetchInvLocation(string partNumber, string location) => Sales.FetchInvLocation(partNumber, location);
        public string FetchInvLocationDesc(string location) => Scalar<string>("SELECT strDesc FROM tblInvLoc WHERE strLocName = @SQLoc", new { SQLoc = location });
        public CustomerEntity GetCustomerForCreditCheck(string customerName) => Sales.GetCustomerForCreditCheck(customerName);
        public InvoiceDocEntity GetInvoiceDoc(string docNumber) => Sales.GetInvoiceDoc(docNumber);
        public OrderDocEntity GetOrderDoc(string docNumber) => Sales.GetOrderDocData(docNumber);
        public IEnumerable<OrderDocDTEntity> GetOrderDocDT(string docNumber, int gpCalcInvLevel, int gpCalcLPP, string location) => Sales.GetOrderDocDT(docNumber, gpCalcInvLevel, gpCalcLPP, location);
        public IEnumerable<OrderDocDTEntity> GetOrderDocDTData(string docNumber, int gpCalcInvLevel, int gpCalcLPP, string defaultLocation, string priceList, DateTime date) => Sales.GetOrderDocDT(docNumber, gpCalcInvLevel, gpCalcLPP, defaultLocation);
        public IEnumerable<PickTicketsEntity> GetPickTicketsData(string documentId) => Sales.GetPickTicketsData(documentId);
        public IEnumerable<PickTicketsDTEntity> GetPickTicketsDTData(string existingSONumber) => Sales.GetPickTicketsDTData(existingSONumber);
        public IEnumerable<PickTicketsDTEntity> GetPickedItemsForDocConversion(string existingSONumber) => Sales.GetPickedItemsForDocConversion(existingSONumber);
        public IEnumerable<PickTicketsDTSerialEntity> GetPickTicketsDTSerialForDocConversion(string docNumber, string partNumber, string location, string lineNo) => Sales.GetPickTicketsDTSerialForDocConversion(docNumber, partNumber, location, lineNo);
        public IEnumerable<SerialNumberEntity> PrepareBinForAdjustStockPick(string PkTkDocID, int lineNo, string location) => Sales.PrepareBinForAdjustStockPick(PkTkDocID, lineNo, location);
        public IEnumerable<OrderDocDTSerialEntity> GetOrderDocDTForConversion(string documentNumber, int docLineNumber) => Sales.GetOrderDocDTForConversion(documentNumber, docLineNumber);
        public InvSerialTypeEntity GetInvSerialTypeData(string partNumber, decimal quantity, bool isDimension) => Sales.GetInvSerialTypeData(partNumber, quantity, isDimension);
        /// <summary>
        /// The serial or lot type setting depends on which sales type is asked about.
        /// </summary>
        public int GetSerialLotTypes(ARSalesType transactionType) => Sales.GetSerialLotTypes(transactionType);
        public string GetAccountDesc(string accountNumber) => Sales.GetAccountDesc(accountNumber);
        public string SaveOptionalFieldsAutoComplete(List<AutoCompleteEntity> autoCompleteList) => Sales.SaveOptionalFieldsAutoComplete(autoCompleteList);
        public string SMSMessageInsert(string cellNumber, string message, string username) => Sales.SMSMessageInsert(cellNumber, message, username);
        public LastIDEntity GetNextDocNumbersSales() => Sales.GetNextDocNumbersSales();
        /// <summary>
        /// Upsells are looked up as for an invoice, with 1 as SalesService's last argument.
        /// </summary>
        public IEnumerable<UpsellItemEntity> GetInvUpsellList(string partNumber, string customerName) => Sales.GetInvUpsellList(partNumber, customerName, ARSalesType.Invoice, 1);
        public IEnumerable<string> GetSalesPersons() => Sales.GetSalesPersons();
        public IEnumerable<string> GetCreditNoteReasons() => Sales.GetCreditNoteReasons();
        public decimal GetCustTransTotalRecAmount(string orderDocID) => Sales.GetCustTransTotalRecAmount(orderDocID);
        public string GetCustomerEmailOso(string customerName) => Sales.GetCustomerEmailOso(customerName);
        /// <summary>
        /// Reads the customer's invoice e-mail address from tblCustomers directly, where the order
        /// address above comes from SalesService.
        /// </summary>
        public string GetCustomerEmailInv(string customerName) => Scalar<string>("SELECT strEmailInv FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customerName });
        public string UpdateInvoicePrint(string docNumber) => Sales.UpdateInvoicePrint(docNumber);
        public string UpdateOrderPrint(string docNumber) => Sales.UpdateOrderPrint(docNumber);
        /// <summary>
        /// Marks the document printed through the same invoice update as UpdateInvoicePrint.
        /// </summary>
        public string UpdatePrintedFlag(string docId) => Sales.UpdateInvoicePrint(docId);
        public IEnumerable<JournalIdEntity> GetJournalId(string docNumber, int salesDocType) => Sales.GetJournalId(docNumber, salesDocType);
        public CustomerLocEntity GetCustomerDeliveryLocation(string customerNumber, string locationName) => Sales.GetCustomerDeliveryLocation(customerNumber, locationName);
        /// <summary>
        /// This DiscountService uses its default connection, not the one this instance was built
        /// with.
        /// </summary>
        public DiscountEntity GetTblAccountsByFormDiscountType(PL_TaxType pL_TaxType) => new DiscountService().GetTblAccountsByFormDiscountType(pL_TaxType);
        public IEnumerable<InvLocSecEntity> GetLocationSecurityDataForPOS() => Sales.GetLocationSecurityData();
        /// <summary>
        /// Runs the next-numbers query that TerminalSetupService keeps, so the terminal setup and
        /// the sales screen read the numbers the same way.
        /// </summary>
        public NextDocNumbersPosSalesEntity GetNextDocNumbersPosSales() => Single<NextDocNumbersPosSalesEntity>(TerminalSetupService.NextDocNumbersSql);
        /// <summary>
        /// Built with this instance's connection string when one exists, like the sync call below.
        /// </summary>
        public TerminalServerConfiguration GetTerminalServerConfiguration() => (string.IsNullOrEmpty(_connectionString) ? new TerminalSetupService() : new TerminalSetupService(_connectionString)).GetTerminalServerConfiguration();
        /// <summary>
        /// Hands the DataTable to TerminalSetupService to copy the head office defaults into the
        /// terminal's database.
        /// </summary>
        public string SyncDefaultDataMainServerToLocalServer(DataTable dataTable) => (string.IsNullOrEmpty(_connectionString) ? new TerminalSetupService() : new TerminalSetupService(_connectionString)).SyncDefaultDataMainServerToLocalServer(dataTable);

        // Profiles the dashboard shows.
        public ProfileEntity GetProfiles(int profileId) => new ProfileService().GetProfiles().FirstOrDefault(p => p.ProfileId == profileId);
        /// <summary>
        /// A ProfileService is made for each of these calls, on its default connection.
        /// </summary>
        public byte[] GetItemImageByPartName(string partName) => new ProfileService().GetItemImageByPartName(partName);
        public string GetItemDescriptionByPartName(string partName) => new ProfileService().GetItemDescriptionByPartName(partName);
        public IEnumerable<ProfileItemEntity> GetProfileItems(int profileId) => new ProfileService().GetProfileItems(profileId);
        /// <summary>
        /// Takes the first profile flagged default that is not the shortcuts bar; null flags count
        /// as off.
        /// </summary>
        public int GetDefaultDashboardMenuScreenId() => Scalar<int>("SELECT TOP 1 intProfileID FROM tblProfileMenu WHERE ISNULL(bitIsDefault, 0) = 1 AND ISNULL(bitIsShortcutsbar, 0) = 0");

        /// <summary>The item's stock per bin (of the location, item and flags given), with each bin's code.</summary>
        public IEnumerable<InvBinExt> BinExt_Search(InvBinExt invBinExt, string strSearchText)
        {
            // A null search entity means no item, location or allowed-bin filter.
            var find = invBinExt ?? new InvBinExt();
            // Each empty filter matches every row: a blank part or location matches all, IsAllowed
            // false takes allowed and disallowed bins alike, and a blank search text skips the
            // code match. Otherwise the text matches anywhere in the bin code, so "A1" finds
            // "BA12". Null quantities read as 0.
            return Query<InvBinExt>("SELECT E.strPartNumber AS PartNumber, E.strLocName AS LocName, E.lngBinId AS BinId, B.strBinCode AS BinCode, B.strDescription AS Description, ISNULL(E.decAvail, 0) AS Avail, ISNULL(E.decAlloc, 0) AS Alloc, ISNULL(E.decOnHand, 0) AS OnHand, " +
                "ISNULL(E.decMaximumQty, 0) AS MaximumQty, ISNULL(E.bitAllowed, 0) AS IsAllowed, ISNULL(E.bitDefault, 0) AS IsDefault FROM tblInvExtBin E JOIN tblInvLocBin B ON B.lngId = E.lngBinId " +
                "WHERE (@SQPart = '' OR E.strPartNumber = @SQPart) AND (@SQLoc = '' OR E.strLocName = @SQLoc) AND (@SQAllowed = 0 OR ISNULL(E.bitAllowed, 0) = 1) AND (@SQSearch = '' OR B.strBinCode LIKE '%' + @SQSearch + '%') ORDER BY E.strPartNumber, B.strBinCode",
                new { SQPart = find.PartNumber ?? "", SQLoc = find.LocName ?? "", SQAllowed = find.IsAllowed, SQSearch = strSearchText ?? "" });
        }

        /// <summary>The tax code customers get by default.</summary>
        public string GetDefaultTaxCode() => Scalar<string>("SELECT TOP 1 strTaxCode FROM tblTaxCodes WHERE ISNULL(bitDefCustomers, 0) = 1");

        /// <summary>
        /// The same first tblCoOpts row is read here and in the next three members, each time into
        /// a different entity shape.
        /// </summary>
        public DefaultSalesPersonDepartmentEntity GetDefaultSalesPersonAndDepartment() => Single<DefaultSalesPersonDepartmentEntity>("SELECT TOP 1 * FROM tblCoOpts");

        /// <summary>
        /// Only active items are listed, where null inactive counts as active, sorted by part
        /// number.
        /// </summary>
        public IEnumerable<string> GetInventoryItemCodes() => Values<string>("SELECT strPartNumber FROM tblInv WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strPartNumber");

        /// <summary>The active items with their descriptions, for the POS item lookup.</summary>
        public IEnumerable<InvEntity> GetAllItemMasters() => Query<InvEntity>("SELECT strPartNumber AS PartNumber, strDesc AS [Desc] FROM tblInv WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strPartNumber");

        /// <summary>
        /// Inactive sales people are listed too, with the flag returned so the screen can tell them
        /// apart; null flags read as false.
        /// </summary>
        public IEnumerable<SalesPersonEntity> GetSalesPersonList() => Query<SalesPersonEntity>("SELECT strSalesName AS SalesName, ISNULL(bitInactive, 0) AS Inactive, ISNULL(bitIsWorkshopTechnician, 0) AS IsWorkshopTechnician, decYTDSales AS YTDSales FROM tblSalesPersons ORDER BY strSalesName");

        public DefaultNoteOptionPosEntity GetDefaultNotesOptions() => Single<DefaultNoteOptionPosEntity>("SELECT TOP 1 * FROM tblCoOpts");

        public LoadOptionalFieldNamesEntity GetOptionalFieldNames() => Single<LoadOptionalFieldNamesEntity>("SELECT TOP 1 * FROM tblCoOpts");

        public CoOptEntity GetAllCompanyOptionsN() => Single<CoOptEntity>("SELECT TOP 1 * FROM tblCoOpts");

        /// <summary>
        /// The imgLogo column binds to the Logo property; other columns bind by name.
        /// </summary>
        public CompanyEntity GetCompanyData() => Single<CompanyEntity>("SELECT TOP 1 * FROM tblCompany", null, "imgLogo=Logo");

        public POSOptionsEntity GetPOSOptions()
        {
            // Null flags default to false. Several numeric options are cast to text in the SQL, so
            // they come back as strings, while the end positions, decimals and modes stay numbers.
            return Single<POSOptionsEntity>("SELECT TOP 1 ISNULL(bitAutoPrint, 0) AS IsAutoPrint, ISNULL(bitAllowDisc, 0) AS IsAllowDisc, ISNULL(bitAllowAcctSales, 0) AS IsAllowAcctSales, ISNULL(bitAllowReturns, 0) AS IsAllowReturns, ISNULL(bitAllowVoids, 0) AS IsAllowVoids, " +
                "CAST(intPOSPrcOpts AS nvarchar(10)) AS POSPrcOpts, ISNULL(bitCashMode, 0) AS IsCashMode, strCustName AS CustName, ISNULL(bitWarn, 0) AS IsDropWarn, decWarnVal AS DropWarn, ISNULL(bitReq, 0) AS IsDropReq, decReqVal AS DropReq, ISNULL(bitAllowCheque, 0) AS IsAllowCheque, " +
                "ISNULL(bitAllowCC, 0) AS IsAllowCC, ISNULL(bitAllowGC, 0) AS IsAllowGC, ISNULL(bitEmbeddedEnabled, 0) AS IsEmbeddedEnabled, strEmbFlag AS EmbFlag, CAST(intEmbBarSt AS nvarchar(10)) AS EmbBarSt, intEmbBarEnd AS EmbBarEnd, CAST(intEmbType AS nvarchar(10)) AS EmbType, " +
                "CAST(intEmbQtySt AS nvarchar(10)) AS EmbQtySt, intEmbQtyEnd AS EmbQtyEnd, intEmbQtyDec AS EmbQtyDec, CAST(intEmbPriceSt AS nvarchar(10)) AS EmbPriceSt, intEmbPriceEnd AS EmbPriceEnd, intEmbPriceDec AS EmbPriceDec, ISNULL(bitDCRounding, 0) AS IsDcRounding, decDCRounding AS DcRounding, " +
                "intRefReq AS RefReq, intProcessingMode AS ProcessingMode, intCNReasonReq AS CNReasonReq, ISNULL(bitReturnsRequireInvoice, 0) AS IsReturnsRequireInvoice, ISNULL(bitTouchscreenPOS, 0) AS IsTouchScreenPOS FROM tblPOSOpts");
        }

        /// <summary>
        /// Returns the count as text, not a number.
        /// </summary>
        public GetCustomerCountEntity GetCustomerCount(string CustomerName, string Currency)
        {
            // A blank or null currency matches any currency, and a customer with no currency
            // stored matches only a blank one.
            return Single<GetCustomerCountEntity>("SELECT CAST(COUNT(*) AS nvarchar(10)) AS CustomerCount FROM tblCustomers WHERE strCustName = @SQCust AND (@SQCurrency = '' OR ISNULL(strCurrency, '') = @SQCurrency)", new { SQCust = CustomerName, SQCurrency = Currency ?? "" });
        }

        /// <summary>
        /// The first row of SalesService's customer details, or null when the customer is not
        /// found.
        /// </summary>
        public CustomerEntity GetCustomerSettings(string customerName) => Sales.GetCustomerDetails(customerName).FirstOrDefault();

        /// <summary>
        /// Only the drawer's centre id is read.
        /// </summary>
        public GetDrawerInfoByDrawerNameEntity GetDrawerInfoByDrawerName(string DrawerName) => Single<GetDrawerInfoByDrawerNameEntity>("SELECT uidCenterID AS CenterID FROM tblPOSDr WHERE strDrawerName = @SQDrawer", new { SQDrawer = DrawerName });

        public GetDrawerDeptReciptByDrawerNameEntity GetDrawerDeptReciptByDrawerName(string DrawerName)
        {
            // intAccReceipt is cast to text so it fits the string AccReceipt property.
            return Single<GetDrawerDeptReciptByDrawerNameEntity>("SELECT strCustName AS CustomerName, strLocName AS LocName, intDept AS Dept, CAST(intAccReceipt AS nvarchar(50)) AS AccReceipt FROM tblPOSDr WHERE strDrawerName = @SQDrawer", new { SQDrawer = DrawerName });
        }

        /// <summary>
        /// Pole display settings are kept per machine name.
        /// </summary>
        public GetPoleDisplayEntity GetPOSDisplay(string Machine) => Single<GetPoleDisplayEntity>("SELECT strWaitText1 AS WaitText1, strWaitText2 AS WaitText2, strCOMPort AS COMPort FROM tblPOSDisp WHERE strMachine = @SQMachine", new { SQMachine = Machine });

        public GetUserDetailFromuserEntity GetUserDetailFromuser(string Username)
        {
            // The convert flags read the same user columns as the matching create flags: orders,
            // quotes, and the POS flag for lay-bys. Price change comes from the AR setting, and
            // null columns read as false.
            return Single<GetUserDetailFromuserEntity>("SELECT ISNULL(blnAROrders, 0) AS IsPOSOrders, ISNULL(blnARQuotes, 0) AS IsPOSQuotes, ISNULL(blnPOS, 0) AS IsPOSLayby, ISNULL(blnAROrders, 0) AS IsPOSConvertOrders, ISNULL(blnARQuotes, 0) AS IsPOSConvertQuotes, ISNULL(blnPOS, 0) AS IsPOSConvertLayby, " +
                "ISNULL(blnARPriceChangeAllowed, 0) AS IsInvCanChangeSellingPrice FROM tblUsers WHERE strUserName = @SQUser", new { SQUser = Username });
        }

        /// <summary>The user's drawer session that is not closed (on the terminal, when one is given).</summary>
        public POSDrawersEntity GetUserAssignedDrawer(string UserName, int terminalId)
        {
            // Only sessions with status 0 or 1 count, and a null status counts as 0. Terminal 0
            // matches any session, and a session with no terminal matches any terminal. The newest
            // session date wins.
            return Single<POSDrawersEntity>("SELECT TOP 1 " + POSDrawerDropService.DrawerColumns + ", strCashTender AS CashTender, ISNULL(bitAllowChangeUsers, 0) AS IsAllowChangeUsers FROM tblPOSDrs WHERE strAssignedUser = @SQUser AND ISNULL(intStatus, 0) IN (0, 1) " +
                "AND (@SQTerminal = 0 OR intOfflineTerminalId = @SQTerminal OR intOfflineTerminalId IS NULL) ORDER BY dteSessionDate DESC", new { SQUser = UserName, SQTerminal = terminalId });
        }

        /// <summary>
        /// Any session of the user with a status other than 3 counts; null is taken as 0.
        /// </summary>
        public bool IsUserAssignedInDrawer(string userName) => Scalar<int>("SELECT COUNT(*) FROM tblPOSDrs WHERE strAssignedUser = @SQUser AND ISNULL(intStatus, 0) <> 3", new { SQUser = userName }) > 0;

        /// <summary>The POS users a drawer allowing user changes can change to.</summary>
        public IEnumerable<string> GetPOSChangeUsers() => Values<string>("SELECT strUserName FROM tblUsers WHERE ISNULL(blnPOS, 0) = 1 ORDER BY strUserName");

        /// <summary>
        /// A null current value reads as 0. The session text is first turned into the key that
        /// POSDrawerDropService.Session returns.
        /// </summary>
        public decimal GetPOSDrsCashBalanceByuidSessionID(string sessionID) => Scalar<decimal>("SELECT ISNULL(decCurrentVal, 0) FROM tblPOSDrs WHERE uidSessionID = @SQSession", new { SQSession = POSDrawerDropService.Session(sessionID) });

        /// <summary>
        /// Returns -1 when the query yields no status, so callers can tell a missing session from a
        /// real status.
        /// </summary>
        public int GetPOSDrawerStatusBySessionID(string uidSessionID) => Scalar<int?>("SELECT intStatus FROM tblPOSDrs WHERE uidSessionID = @SQSession", new { SQSession = POSDrawerDropService.Session(uidSessionID) }) ?? -1;

        /// <summary>
        /// True when any drawer row has the session id, whatever its status.
        /// </summary>
        public bool IsDrawerSessionIdAvailable(string sessionId) => Scalar<int>("SELECT COUNT(*) FROM tblPOSDrs WHERE uidSessionID = @SQSession", new { SQSession = POSDrawerDropService.Session(sessionId) }) > 0;

        /// <summary>Whether the session may be cashed out at the terminal (a session of another terminal may not).</summary>
        public bool IsValidTerminalForCashOutDrawer(string sessionId, int terminalId)
        {
            // A session with no terminal recorded may be cashed out at any terminal.
            return Scalar<int>("SELECT COUNT(*) FROM tblPOSDrs WHERE uidSessionID = @SQSession AND (intOfflineTerminalId IS NULL OR intOfflineTerminalId = @SQTerminal)", new { SQSession = POSDrawerDropService.Session(sessionId), SQTerminal = terminalId }) > 0;
        }

        /// <summary>
        /// Changes the session's status and, unless the terminal is 0, claims it for that terminal.
        /// </summary>
        public string UpdatePOSDrsStatusAndSession(int status, string sessionId, int terminalId)
        {
            // Terminal 0 keeps the stored terminal. For example, status 2 with terminal 0 changes
            // only the status; with terminal 5 it also stamps 5.
            Execute("UPDATE tblPOSDrs SET intStatus = @SQStatus, intOfflineTerminalId = CASE WHEN @SQTerminal = 0 THEN intOfflineTerminalId ELSE @SQTerminal END WHERE uidSessionID = @SQSession", new { SQStatus = status, SQTerminal = terminalId, SQSession = POSDrawerDropService.Session(sessionId) });
            return Success;
        }

        /// <summary>
        /// A POSDrawersService on its default connection does this update.
        /// </summary>
        public string UpdatePOSDrsStatusAndTerminal(POSDrsStatusHelperEnity pOSDrsStatusHelperEnity) => new POSDrawersService().UpdatePOSDrsStatusAndTerminal(pOSDrsStatusHelperEnity);

        public string UpdatePOSDrawerUserName(string userName, string uidSessionID)
        {
            // Hands the session to another user. Success is returned whether or not a row matched.
            Execute("UPDATE tblPOSDrs SET strAssignedUser = @SQUser WHERE uidSessionID = @SQSession", new { SQUser = userName, SQSession = POSDrawerDropService.Session(uidSessionID) });
            return Success;
        }

        /// <summary>Whether a document of the number exists (an invoice, else an order).</summary>
        public bool CheckDocumentIsAvailable(string DocNumber, bool isInvoice)
        {
            // The flag picks the table: invoices by strInvDocID, otherwise orders by strOrdDocID.
            return Scalar<int>(isInvoice ? "SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc" : "SELECT COUNT(*) FROM tblOrderDoc WHERE strOrdDocID = @SQDoc", new { SQDoc = DocNumber }) > 0;
        }

        /// <summary>
        /// A document counts as present when it exists as either an invoice or an order, checked in
        /// that order.
        /// </summary>
        public bool CheckPOSDocumentSynced(string DocNumber) => CheckDocumentIsAvailable(DocNumber, true) || CheckDocumentIsAvailable(DocNumber, false);

        /// <summary>
        /// A receipt is found by its source matching the document number.
        /// </summary>
        public bool CheckReceiptByDocumentNo(string DocNumber) => Scalar<int>("SELECT COUNT(*) FROM tblCustPay WHERE strSource = @SQDoc", new { SQDoc = DocNumber }) > 0;

        /// <summary>
        /// An order is open while bitCleared is 0 or null; a missing order gives false.
        /// </summary>
        public bool IsOpenDocument(string DocNumber) => Scalar<int>("SELECT COUNT(*) FROM tblOrderDoc WHERE strOrdDocID = @SQDoc AND ISNULL(bitCleared, 0) = 0", new { SQDoc = DocNumber }) > 0;

        /// <summary>
        /// Advance payments come from SplitPaymentsService on its default connection.
        /// </summary>
        public decimal GetAdvancePaymentValue(string documentNo) => new SplitPaymentsService().GetAdvancePaymentValue(documentNo);

        /// <summary>What has been received on the document and what is still owed on it.</summary>
        public ReceiptAmountDetailsEntity GetReceiptAmountDetails(string docNumber)
        {
            // Reversed lines are skipped. Payment-linked lines are negated into ReceiptAmount, and
            // all lines summed give BalanceDue, as text. For example, a charge of +100 and a
            // payment line of -40 give a receipt of 40 and a balance of "60". The deposit is the
            // largest on the linked payments.
            return Single<ReceiptAmountDetailsEntity>("SELECT ISNULL(SUM(CASE WHEN D.lngCustPayID IS NOT NULL THEN -D.decAmount ELSE 0 END), 0) AS ReceiptAmount, ISNULL(MAX(P.decDeposit), 0) AS DepositAmount, CAST(ISNULL(SUM(D.decAmount), 0) AS nvarchar(30)) AS BalanceDue " +
                "FROM tblCustTrans T JOIN tblCustTransDT D ON D.lngCustTrID = T.lngCustTrID AND ISNULL(D.bitReversed, 0) = 0 LEFT JOIN tblCustPay P ON P.lngCustPayID = D.lngCustPayID WHERE T.strInvDocID = @SQDoc OR T.strOrdDocID = @SQDoc", new { SQDoc = docNumber });
        }

        public RePrintLastInvoiceEntity GetPOSRePrintLastInvoiceDetails(string docNumber)
        {
            // A null or empty number returns the newest invoice by system date; otherwise it
            // returns that invoice.
            return Single<RePrintLastInvoiceEntity>("SELECT TOP 1 strInvDocID AS DocNumber, strCustName AS CustomerName, decTotal AS Total FROM tblInvoiceDoc WHERE @SQDoc = '' OR strInvDocID = @SQDoc ORDER BY dteSystemDate DESC", new { SQDoc = docNumber ?? "" });
        }

        /// <summary>
        /// The location is echoed back as given, not looked up, and null flags read as false.
        /// </summary>
        public InvEntity GetInvTypeForBOM(string partNumber, string location) => Single<InvEntity>("SELECT strPartNumber AS PartNumber, strDesc AS [Desc], intType AS Type, ISNULL(bitUseBOM, 0) AS IsUseBOM, ISNULL(bitAutoBuild, 0) AS AutoBuild, ISNULL(bitAllowAdjustKitCompOnDoc, 0) AS IsAllowAdjustKitCompOnDoc, @SQLoc AS Location FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = partNumber, SQLoc = location });

        /// <summary>
        /// True only when the item's row at the location is flagged inactive; no row there gives
        /// false.
        /// </summary>
        public bool IsInActiveLocation(string partNumber, string location) => Scalar<int>("SELECT COUNT(*) FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc AND ISNULL(bitInactive, 0) = 1", new { SQPart = partNumber, SQLoc = location }) > 0;

        /// <summary>
        /// True when the terminal holds any price row on the list.
        /// </summary>
        public bool PricelistDataAvailableOnterminal(string priceList) => Scalar<int>("SELECT COUNT(*) FROM tblInvPrice WHERE strPricelist = @SQList", new { SQList = priceList }) > 0;

        /// <summary>
        /// Whether paying by this tender type opens the cash drawer; null reads as false.
        /// </summary>
        public bool IsOpenCashDrawerTenderType(string tenderTypeName) => Scalar<bool>("SELECT ISNULL(bitOpenCashDrawer, 0) FROM tblTenderTypes WHERE strName = @SQName", new { SQName = tenderTypeName });

        /// <summary>
        /// Only the serial types with bar code breakdown switched on.
        /// </summary>
        public IEnumerable<InvSerialTypeEntity> GetAllInventoryBarcodeBreakdownEnabledRules() => Query<InvSerialTypeEntity>("SELECT strInvSerialType AS InvSerialType, strBCFlag AS BCFlag, ISNULL(bitBCFormat, 0) AS IsBCFormat FROM tblInvSerialTypes WHERE ISNULL(bitBCBreakdown, 0) = 1");

        /// <summary>The items' default images (changed since the date, when given).</summary>
        public IEnumerable<InvImgEntity> GetDefaultInvImages(DateTime? syncDate)
        {
            // A null date returns every default image. Otherwise it returns images of items
            // updated since then, judged by the item's date, not the image's.
            return Query<InvImgEntity>("SELECT G.strPartNumber AS PartNumber, G.imgData FROM tblInvImg G JOIN tblInv I ON I.strPartNumber = G.strPartNumber WHERE ISNULL(G.bitDefaultImage, 0) = 1 AND (@SQSince IS NULL OR I.dteLastUpdated >= @SQSince)", new { SQSince = syncDate });
        }

        public IEnumerable<InvoiceOrderDocDTSerialEntity> GetInvoiceDocDTSerialDataByPartNumber(string docNumber, string partNumber)
        {
            // Joining on document and line keeps only serials of lines carrying the part.
            return Query<InvoiceOrderDocDTSerialEntity>("SELECT S.strSerialNumber AS SerialNumber, S.intSerialLotType AS SerialLotType, S.decQty AS Qty FROM tblInvoiceDocDTSerial S JOIN tblInvoiceDocDT D ON D.strInvDocID = S.strInvDocID AND D.intLineNo = S.intLineNo WHERE S.strInvDocID = @SQDoc AND D.strPartNumber = @SQPart",
                new { SQDoc = docNumber, SQPart = partNumber });
        }

        public IEnumerable<FileEntity> GetFileInfo(string partNumber, int salesDocument, int salesInvoice)
        {
            // File rows of the item whose type is either of the two given.
            return Query<FileEntity>("SELECT strFileName AS FileName, varFile AS [File], intType AS Type, strUserName AS UserName, ISNULL(bitEnc, 0) AS Enc, dteModified AS Modified, lngSize AS Size FROM tblInvF WHERE strPartNumber = @SQPart AND (intType = @SQDoc OR intType = @SQInv)",
                new { SQPart = partNumber, SQDoc = salesDocument, SQInv = salesInvoice });
        }

        public string UpdateDocumentsEmailDetails(string docNumber, string emailId, bool newsSubscribed, DocumentTypeEnum documentTypeEnum)
        {
            // Invoice and Invoices both pick the invoice table; any other type updates the order
            // table.
            bool invoice = documentTypeEnum == DocumentTypeEnum.Invoice || documentTypeEnum == DocumentTypeEnum.Invoices;
            Execute(invoice ? "UPDATE tblInvoiceDoc SET strEmail = @SQEmail, bitNewsSubscribed = @SQNews WHERE strInvDocID = @SQDoc" : "UPDATE tblOrderDoc SET strEmail = @SQEmail, bitNewsSubscribed = @SQNews WHERE strOrdDocID = @SQDoc",
                new { SQEmail = emailId, SQNews = newsSubscribed, SQDoc = docNumber });
            return Success;
        }

        public DocumentsEmailDetails GetDocumentsEmailDetails(string docNumber, DocumentTypeEnum documentTypeEnum)
        {
            bool invoice = documentTypeEnum == DocumentTypeEnum.Invoice || documentTypeEnum == DocumentTypeEnum.Invoices;
            // The same rule picks the table here, so an address saved by the update above reads
            // back from the same place.
            return Single<DocumentsEmailDetails>(invoice ? "SELECT strCustName AS Customer, strEmail AS EmailId, ISNULL(bitNewsSubscribed, 0) AS IsNewsSubscribed, decTotal AS GrandTotal FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc"
                : "SELECT strCustName AS Customer, strEmail AS EmailId, ISNULL(bitNewsSubscribed, 0) AS IsNewsSubscribed, decTotal AS GrandTotal FROM tblOrderDoc WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumber });
        }

        /// <summary>
        /// Filled by SalesService's sales invoice data for the document and location.
        /// </summary>
        public DataSet FillDataPOSSalesInvoice(string docNumber, string location, string customerName) => Sales.FillDataSalesInvoice(docNumber, location);

        public string RecordCustomerTPIN(string customerNumber, string customerTPIN)
        {
            // The TPIN is stored in the customer's strVAT column.
            Execute("UPDATE tblCustomers SET strVAT = @SQPin WHERE strCustName = @SQCust", new { SQPin = customerTPIN, SQCust = customerNumber });
            return Success;
        }

        /// <summary>
        /// Reads back the value RecordCustomerTPIN writes.
        /// </summary>
        public string GetCustomerTPIN(string customerNumber) => Scalar<string>("SELECT strVAT FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customerNumber });

        /// <summary>The program version the terminal runs (its services' major version).</summary>
        public int GetProductVersion() => typeof(POSDashboardService).Assembly.GetName().Version.Major;

        /// <summary>How many hours a terminal may work offline between downloads.</summary>
        public int GetOfflinePOSServerDataDownloadPeriod() => Scalar<int>("SELECT TOP 1 ISNULL(intNumberOfHoursFromLastSynch, 0) FROM tblPOSOpts");

        /// <summary>Whether the terminal's last download is within the hours allowed.</summary>
        public bool IsValidOfflinePOSPeriod(int hours) => Scalar<int>("SELECT COUNT(*) FROM tblPOSOpts WHERE dteLastUpdatedSynchTime IS NOT NULL AND DATEADD(hour, @SQHours, dteLastUpdatedSynchTime) >= GETDATE()", new { SQHours = hours }) > 0;

        /// <summary>Starts the offline period again from now with the hours given.</summary>
        public bool ExtendOfflinePOSPeriodHours(int hours) => Execute("UPDATE tblPOSOpts SET dteLastUpdatedSynchTime = GETDATE(), intNumberOfHoursFromLastSynch = @SQHours", new { SQHours = hours }) > 0;

        // ---- Documents -------------------------------------------------------------------------

        /// <summary>
        /// Saves the POS sale (SalesService posts it on account) and pays it at once by its tenders:
        /// each tender's part into the tender's account, kept as the document's split payment; the
        /// drawer session takes the document and its cash.
        /// </summary>
        public SalesHelperEntity ProcessInvoice(SalesHelperEntity salesHelperEntity, bool isSync, bool isTerminal)
        {
            // The caller's entity is changed and restored on its IsOnAccount flag.
            var sales = salesHelperEntity;
            // Only tenders with a non-zero amount that are not the account tender are paid here. A
            // null list, or only the account tender, leaves the sale wholly on account.
            var tenders = (sales.SplitPaymentTenderTypeEntities ?? new System.Collections.ObjectModel.ObservableCollection<TenderTypesEntity>()).Where(t => t.MethodAmount != 0 && !t.IsAccount).ToList();
            bool onAccount = sales.IsOnAccount;
            // With any tender to pay, SalesService is told the sale is on account so that it
            // raises the customer transaction the tenders then settle. The caller's flag is put
            // back right after.
            if (tenders.Count > 0) sales.IsOnAccount = true;
            // SalesService posts the document and returns it with its number, customer and type.
            var sale = Sales.ProcessInvoice(sales);
            sales.IsOnAccount = onAccount;
            using (var db = Open(true))
            {
                // The invoice's newest customer transaction, the one the payments go against; 0 if
                // it has none.
                long trans = db.Scalar<long>("SELECT ISNULL(MAX(lngCustTrID), 0) FROM tblCustTrans WHERE strInvDocID = @SQDoc", new { SQDoc = sale.DocumentNumber });
                // The receivable account of the customer is read inside this transaction.
                string receivable = SalesService.Receivable(db, sale.CustName);
                // A credit note turns every payment and drawer amount negative.
                bool credit = (ARSalesType)sale.TransactionType == ARSalesType.CreditNote;
                // The change handed back comes off the first cash tender: the customer paid what was tendered less the change.
                decimal change = sale.SplitPaymentChangeAmount;
                // Each tender runs a payment, a split payment row and, at most once, the change
                // deduction.
                foreach (var tender in tenders)
                {
                    // The tender's own account number is used when set; otherwise the account
                    // stored for its tender type.
                    string account = string.IsNullOrEmpty(tender.GLNumber) ? db.Scalar<string>("SELECT intGLNumber FROM tblTenderTypes WHERE strName = @SQName", new { SQName = tender.Name }) : tender.GLNumber;
                    decimal paid = tender.MethodAmount;
                    // Only the first tender whose account is in group 1 takes the change, and
                    // change then drops to 0 so later tenders pay in full. For example, cash 100,
                    // card 50 and change 20 give a cash payment of 80 and a card payment of 50.
                    if (change != 0 && db.Scalar<int>("SELECT COUNT(*) FROM tblAccounts WHERE intGLNumber = @SQGL AND intGroupCode = 1", new { SQGL = account }) > 0)
                    {
                        paid -= change;
                        change = 0;
                    }
                    // On a credit note a 80 payment becomes -80.
                    decimal amount = credit ? -paid : paid;
                    // SalesService.PayNow posts the tender's part against the transaction, inside
                    // this transaction, with 0 as its last argument.
                    SalesService.PayNow(db, sale, trans, receivable, account, amount, tender.Name, 0);
                    // One split payment row per tender, holding the same signed amount that was
                    // paid.
                    db.Execute("INSERT INTO tblInvoiceDocSplitPmt (strInvDocID, strPaymentTypeName, decTotal) VALUES (@SQDoc, @SQTender, @SQAmount)", new { SQDoc = sale.DocumentNumber, SQTender = tender.Name, SQAmount = amount });
                }
                // The customer's figures are refreshed once, after all tenders are paid.
                ReceiptsService.RefreshCustomer(db, sale.CustName);
                // A sale with no usable session id skips the drawer entirely.
                var session = POSDrawerDropService.Session(sale.PL_POSDrawerSessionID);
                if (session.HasValue)
                {
                    // Links the document to the session so the session's documents can be listed.
                    db.Execute("INSERT INTO tblPOSDrsDT (strInvDocID, uidSessionID) VALUES (@SQDoc, @SQSession)", new { SQDoc = sale.DocumentNumber, SQSession = session });
                    // Cash is the sum of tenders whose tender type's stored account is in group 1,
                    // less the whole change. In the example above, 100 − 20 = 80 goes into the
                    // drawer.
                    decimal cash = tenders.Where(t => db.Scalar<int>("SELECT COUNT(*) FROM tblTenderTypes T JOIN tblAccounts A ON A.intGLNumber = T.intGLNumber WHERE T.strName = @SQName AND A.intGroupCode = 1", new { SQName = t.Name }) > 0).Sum(t => t.MethodAmount) - sale.SplitPaymentChangeAmount;
                    // A null current value starts at 0. Status 0 moves to InUse, and any other
                    // status is left as it is.
                    db.Execute("UPDATE tblPOSDrs SET decCurrentVal = ISNULL(decCurrentVal, 0) + @SQCash, intStatus = CASE WHEN ISNULL(intStatus, 0) = 0 THEN @SQInUse ELSE intStatus END WHERE uidSessionID = @SQSession",
                        new { SQCash = credit ? -cash : cash, SQInUse = (int)POSDrawerStatus.InUse, SQSession = session });
                }
                // The payments, split rows and drawer changes are committed together.
                db.Commit();
            }
            return sale;
        }

        /// <summary>
        /// The document type is set on the caller's entity before SalesService posts it as a sales
        /// order.
        /// </summary>
        public SalesHelperEntity RecordOrder(SalesHelperEntity salesHelperEntity, bool isSync) { salesHelperEntity.TransactionType = (byte)ARSalesType.SalesOrder; return Sales.ProcessInvoice(salesHelperEntity); }
        /// <summary>
        /// Posted the same way, as a quote.
        /// </summary>
        public SalesHelperEntity RecordQuote(SalesHelperEntity salesHelperEntity, bool isSync) { salesHelperEntity.TransactionType = (byte)ARSalesType.Quote; return Sales.ProcessInvoice(salesHelperEntity); }
        /// <summary>
        /// Posted the same way, as a lay-by.
        /// </summary>
        public SalesHelperEntity RecordLyby(SalesHelperEntity salesHelperEntity, bool isSync) { salesHelperEntity.TransactionType = (byte)ARSalesType.Layby; return Sales.ProcessInvoice(salesHelperEntity); }

        /// <summary>Opens a drawer session the terminal's document names (from the head office), when the terminal has none of that id.</summary>
        public bool InsertPOSDrs(SalesHelperEntity salesHelperEntity)
        {
            // Turns the document's session text into the session key.
            var session = POSDrawerDropService.Session(salesHelperEntity.PL_POSDrawerSessionID);
            // Returns false when the id is unusable or already present, so a session is only
            // opened once.
            if (!session.HasValue || IsDrawerSessionIdAvailable(salesHelperEntity.PL_POSDrawerSessionID)) return false;
            // The session opens InUse with opening and current values of 0. It is dated by the
            // journal date, or today when that is null.
            Execute("INSERT INTO tblPOSDrs (strDrawerName, intStatus, uidSessionID, dteSessionDate, strAssignedUser, decOpenVal, decCurrentVal) VALUES (@SQDrawer, @SQStatus, @SQSession, @SQDate, @SQUser, 0, 0)",
                new { SQDrawer = salesHelperEntity.PL_POSDrawerName, SQStatus = (int)POSDrawerStatus.InUse, SQSession = session, SQDate = salesHelperEntity.JournalDate ?? DateTime.Today, SQUser = salesHelperEntity.UserName });
            return true;
        }

        // ---- Terminal numbering ---------------------------------------------------------------

        private string KeepNumber(string column, long next)
        {
            // The update and any insert run in one transaction.
            using (var db = Open(true))
            {
                // The update sets this column on every tblLastIDs row; only when the table has no
                // row is one inserted holding just this column. Column names come only from the
                // fixed strings the callers pass.
                if (db.Execute("UPDATE tblLastIDs SET " + column + " = @SQNum", new { SQNum = next }) == 0)
                    db.Execute("INSERT INTO tblLastIDs (" + column + ") VALUES (@SQNum)", new { SQNum = next });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// A credit note keeps the next credit note number; any other type keeps the next invoice
        /// number.
        /// </summary>
        public string UpdateNextDocNumberForTerminal(SalesHelperEntity salesHelperEntity) => (ARSalesType)salesHelperEntity.TransactionType == ARSalesType.CreditNote ? KeepNumber("lngCNNumber", salesHelperEntity.NextCNNumber) : KeepNumber("lngInvNumber", salesHelperEntity.NextInvoiceNumber);

        /// <summary>
        /// Keeps the terminal's next receipt number.
        /// </summary>
        public string UpdateNextRCNumberForTerminal(long nextRCNumber) => KeepNumber("lngRCNumber", nextRCNumber);

        /// <summary>Keeps the terminal's last order (1), quote (2) or lay-by (3) number.</summary>
        public string UpdateLastIdsForTerminalOrderQuoteLayby(SalesHelperEntity salesHelperEntity, int doctype)
        {
            // 2 keeps the quote number. Lay-bys (3) and every other value share lngSONumber,
            // taking the lay-by or order number respectively.
            return doctype == 2 ? KeepNumber("lngQuoteNumber", salesHelperEntity.NextQuoteNumber) : KeepNumber("lngSONumber", doctype == 3 ? salesHelperEntity.NextLBNumber : salesHelperEntity.NextSONumber);
        }

        // ---- Offline documents ----------------------------------------------------------------

        public string SaveOfflineInvoiceData(string salesHelperEntity)
        {
            // The document is stored as the text given, stamped with the server's time; it stays
            // pending until its status is set.
            Execute("INSERT INTO tblOfflineInvoiceDT (strInvoiceData, dteCreated) VALUES (@SQData, GETDATE())", new { SQData = salesHelperEntity });
            return Success;
        }

        public string SaveOfflineDocumentData(string salesHelperEntity, int DocumentType)
        {
            // The document type is stored as text.
            Execute("INSERT INTO tblOfflineOrderAndQuoteDT (strInvoiceData, strDocumentType, dteCreated) VALUES (@SQData, @SQType, GETDATE())", new { SQData = salesHelperEntity, SQType = DocumentType.ToString() });
            return Success;
        }

        /// <summary>
        /// Pending rows are those with a status other than 1, null counting as pending, oldest id
        /// first.
        /// </summary>
        public IEnumerable<OfflineInvoiceDTEntity> GetOfflineInvoiceData() => Query<OfflineInvoiceDTEntity>("SELECT lngID AS Id, strInvoiceData AS InvoiceData FROM tblOfflineInvoiceDT WHERE ISNULL(intSyncStatus, 0) <> 1 ORDER BY lngID");

        /// <summary>
        /// The order and quote queue, read the same way.
        /// </summary>
        public IEnumerable<OfflineOrderAndQuoteDTEntity> GetOfflineOrderAndQuoteData() => Query<OfflineOrderAndQuoteDTEntity>("SELECT lngID AS Id, strDocumentType AS DocumentType, strInvoiceData AS InvoiceData FROM tblOfflineOrderAndQuoteDT WHERE ISNULL(intSyncStatus, 0) <> 1 ORDER BY lngID");

        private string SetStatus(string table, int status, long id, string error = null)
        {
            // A null error keeps the message already stored, so a status change alone never wipes
            // it.
            Execute("UPDATE " + table + " SET intSyncStatus = @SQStatus, strErrorMessage = ISNULL(@SQError, strErrorMessage) WHERE lngID = @SQID", new { SQStatus = status, SQError = error, SQID = id });
            return Success;
        }

        /// <summary>
        /// The first two queues take no message, so their stored error stays.
        /// </summary>
        public string UpdateOfflineInvoiceDTSyncStatus(int status, int invoiceid) => SetStatus("tblOfflineInvoiceDT", status, invoiceid);
        public string UpdateOfflineOrderAndQuoteDTSyncStatus(int status, int id) => SetStatus("tblOfflineOrderAndQuoteDT", status, id);
        public string UpdateOfflineCustomerDTSyncStatus(int status, int id, string errorMessage) => SetStatus("tblOfflineCustomerDT", status, id, errorMessage);
        public string UpdateOfflineReceiptsDTSyncStatus(int status, int id, string errorMessage) => SetStatus("tblOfflineReceiptsDT", status, id, errorMessage);
        public string UpdateOfflineChangeUserDTSyncStatus(int status, int id, string errorMessage) => SetStatus("tblOfflineChangeUserDT", status, id, errorMessage);

        private string SetError(string table, int id, string syncError, int syncErrorCode, string syncDocID, int syncErrorType, bool requiredAdminAction, string displayErrorMessage)
        {
            // Each call overwrites the error details and adds one to intSyncAttempts; a null count
            // starts at 0, so the first failure records 1.
            Execute("UPDATE " + table + " SET strErrorMessage = @SQError, intSyncErrorCode = @SQCode, strSyncDocID = @SQDoc, intSyncErrorType = @SQType, bitRequiredAdminAction = @SQAdmin, strDisplayErrorMessage = @SQDisplay, intSyncAttempts = ISNULL(intSyncAttempts, 0) + 1 WHERE lngID = @SQID",
                new { SQError = syncError, SQCode = syncErrorCode, SQDoc = syncDocID, SQType = syncErrorType, SQAdmin = requiredAdminAction, SQDisplay = displayErrorMessage, SQID = id });
            return Success;
        }

        /// <summary>
        /// These three record failures on the invoice, order-and-quote and receipt queues.
        /// </summary>
        public string UpdateOfflineInvoiceDTSyncAttemptAndError(int id, string syncError, int syncErrorCode, string syncDocID, int syncErrorType, bool requiredAdminAction, string displayErrorMessage) => SetError("tblOfflineInvoiceDT", id, syncError, syncErrorCode, syncDocID, syncErrorType, requiredAdminAction, displayErrorMessage);
        public string UpdateOfflineOrderAndQuoteDTSyncAttemptAndError(int id, string syncError, int syncErrorCode, string syncDocID, int syncErrorType, bool requiredAdminAction, string displayErrorMessage) => SetError("tblOfflineOrderAndQuoteDT", id, syncError, syncErrorCode, syncDocID, syncErrorType, requiredAdminAction, displayErrorMessage);
        public string UpdateOfflineReceiptsDTSyncError(int id, string syncError, int syncErrorCode, string syncDocID, int syncErrorType, bool requiredAdminAction, string displayErrorMessage) => SetError("tblOfflineReceiptsDT", id, syncError, syncErrorCode, syncDocID, syncErrorType, requiredAdminAction, displayErrorMessage);

        /// <summary>The documents the terminal could not send on, with why.</summary>
        public IEnumerable<POSUnsyncDocumentsEntity> GetPOSUnsyncDocuments()
        {
            // Pending rows of the invoice and order-and-quote queues only, with codes and the
            // admin flag as text. The other queues are not included.
            return Query<POSUnsyncDocumentsEntity>("SELECT strSyncDocID AS SyncDocID, CAST(intSyncErrorCode AS nvarchar(20)) AS SyncErrorCode, CAST(ISNULL(bitRequiredAdminAction, 0) AS nvarchar(5)) AS RequiredAdminAction, strInvoiceData AS DocumentData FROM tblOfflineInvoiceDT WHERE ISNULL(intSyncStatus, 0) <> 1 " +
                "UNION ALL SELECT strSyncDocID, CAST(intSyncErrorCode AS nvarchar(20)), CAST(ISNULL(bitRequiredAdminAction, 0) AS nvarchar(5)), strInvoiceData FROM tblOfflineOrderAndQuoteDT WHERE ISNULL(intSyncStatus, 0) <> 1");
        }

        public string SaveOfflineChangeUserData(string changeUserDT)
        {
            // Queues the change of user as text, like the documents.
            Execute("INSERT INTO tblOfflineChangeUserDT (strChangeUserData, dteCreated) VALUES (@SQData, GETDATE())", new { SQData = changeUserDT });
            return Success;
        }

        /// <summary>
        /// Returns only the oldest pending change, so changes go on one at a time in order.
        /// </summary>
        public OfflineChangeUserEntity GetOfflineChangeData() => Single<OfflineChangeUserEntity>("SELECT TOP 1 lngID AS Id, strChangeUserData AS ChangeUserData FROM tblOfflineChangeUserDT WHERE ISNULL(intSyncStatus, 0) <> 1 ORDER BY lngID");

        // ---- Lay-bys taken down from the head office --------------------------------------------

        private static string[] Ids(string csv) => (csv ?? "").Split(',').Select(p => p.Trim()).Where(p => p.Length > 0).ToArray();

        /// <summary>
        /// Builds an IN list of numbered parameters instead of putting the ids into the SQL.
        /// </summary>
        private DataTable TableIn(string sql, string csv)
        {
            // Splits on commas, trims, and drops blanks.
            string[] ids = Ids(csv);
            // No ids gives the single value 0, so the IN list is never empty, which SQL would
            // reject.
            if (ids.Length == 0) ids = new[] { "0" };
            // Each id becomes a parameter SQIn0, SQIn1 and so on, and any text that is not a whole
            // number becomes 0. For example, "12, 15" gives SQIn0 = 12 and SQIn1 = 15.
            var parameters = ids.Select((v, i) => new { Key = "SQIn" + i, Value = (object)(long.TryParse(v, out long n) ? n : 0) }).ToDictionary(p => p.Key, p => p.Value);
            // The names fill {0}, giving "IN (@SQIn0, @SQIn1)" for the example above.
            return Table(string.Format(sql, string.Join(", ", parameters.Keys.Select(k => "@" + k))), parameters);
        }

        /// <summary>The lay-bys (open, or changed since the date) with their session.</summary>
        public DataTable GetLaybyForSync(DateTime? syncDate) => Table("SELECT * FROM tblOrderDoc WHERE ISNULL(bitIsLayby, 0) = 1 AND (@SQSince IS NULL OR dteSystemDate >= @SQSince OR ISNULL(bitCleared, 0) = 0)", new { SQSince = syncDate });
        /// <summary>
        /// The downloads here return whole rows, all columns, for inserting on the terminal.
        /// </summary>
        public DataTable DownloadOrderDocDtData(string docNumer) => Table("SELECT * FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc ORDER BY intLineNo", new { SQDoc = docNumer });
        public DataTable DownloadCustTransData(string docNumer) => Table("SELECT * FROM tblCustTrans WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumer });
        public DataTable DownloadCustTransDTData(long custTransId) => Table("SELECT * FROM tblCustTransDT WHERE lngCustTrID = @SQTrans", new { SQTrans = custTransId });
        /// <summary>
        /// The payment, journal and journal-entry downloads take comma-separated ids.
        /// </summary>
        public DataTable DownloadCustPayData(string custPayIds) => TableIn("SELECT * FROM tblCustPay WHERE lngCustPayID IN ({0})", custPayIds);
        public DataTable DownloadJournalData(string journalIds) => TableIn("SELECT * FROM tblJournal WHERE lngJourID IN ({0})", journalIds);
        public DataTable DownloadJournalEntData(string journalIds) => TableIn("SELECT * FROM tblJournalEnt WHERE lngJourID IN ({0})", journalIds);

        /// <summary>
        /// The first order tagged with the session id, or null.
        /// </summary>
        public string GetOrderDocIdByUid(Guid uId) => Scalar<string>("SELECT TOP 1 strOrdDocID FROM tblOrderDoc WHERE uidSessionID = @SQSession", new { SQSession = uId });

        /// <summary>Removes the terminal's copy of an open lay-by (its lines, payments on it and their journals) before the head office's copy comes down.</summary>
        public string DeleteExistingOpenLayby(string docNumber)
        {
            // All the deletes run in one transaction, so a failure leaves the lay-by whole.
            using (var db = Open(true))
            {
                // The same document parameter is shared by every delete.
                var key = new { SQDoc = docNumber };
                // The order matters: journal entries and journals are found through tblCustPay,
                // tblCustTransDT and tblCustTrans. Those rows must still exist when these run, so
                // they are deleted last.
                db.Execute("DELETE FROM tblJournalEnt WHERE lngJourID IN (SELECT P.lngJourID FROM tblCustPay P JOIN tblCustTransDT D ON D.lngCustPayID = P.lngCustPayID JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE T.strOrdDocID = @SQDoc)", key);
                db.Execute("DELETE FROM tblJournal WHERE lngJourID IN (SELECT P.lngJourID FROM tblCustPay P JOIN tblCustTransDT D ON D.lngCustPayID = P.lngCustPayID JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE T.strOrdDocID = @SQDoc)", key);
                // Payments are found through the transaction lines, which are deleted next.
                db.Execute("DELETE FROM tblCustPay WHERE lngCustPayID IN (SELECT D.lngCustPayID FROM tblCustTransDT D JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE T.strOrdDocID = @SQDoc)", key);
                db.Execute("DELETE FROM tblCustTransDT WHERE lngCustTrID IN (SELECT lngCustTrID FROM tblCustTrans WHERE strOrdDocID = @SQDoc)", key);
                // With the transactions gone, the lay-by's lines and then its header go.
                db.Execute("DELETE FROM tblCustTrans WHERE strOrdDocID = @SQDoc", key);
                db.Execute("DELETE FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc", key);
                db.Execute("DELETE FROM tblOrderDoc WHERE strOrdDocID = @SQDoc", key);
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Marks the lay-by cleared; Success is returned whether or not it existed.
        /// </summary>
        public string UpdateLaybyBitClearedFlag(string docNumber) { Execute("UPDATE tblOrderDoc SET bitCleared = 1 WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumber }); return Success; }

        /// <summary>
        /// Each row becomes one INSERT whose columns are named from the DataTable and bound as
        /// parameters.
        /// </summary>
        private static void InsertRows(Db db, string table, DataTable rows, string skip = null)
        {
            // Rows are inserted in table order, all on the caller's transaction.
            foreach (DataRow row in rows.Rows)
            {
                // The skipped column is left for the database to fill.
                var columns = rows.Columns.Cast<DataColumn>().Where(c => c.ColumnName != skip).ToList();
                // Parameters are named p0, p1 and so on in column order. DBNull becomes null so it
                // binds as a database null.
                db.Execute("INSERT INTO " + table + " (" + string.Join(", ", columns.Select(c => "[" + c.ColumnName + "]")) + ") VALUES (" + string.Join(", ", columns.Select((c, i) => "@p" + i)) + ")",
                    columns.Select((c, i) => new { c, i }).ToDictionary(x => "p" + x.i, x => row[x.c] == DBNull.Value ? null : row[x.c]));
            }
        }

        /// <summary>Adds the customer transaction rows under a new id; returns it.</summary>
        public int InsertCustTransData(DataTable dataTable)
        {
            // Reading the id and inserting happen in one transaction.
            using (var db = Open(true))
            {
                // The new id is one past the largest; an empty table gives 1, and a largest id of
                // 41 gives 42.
                int id = db.Scalar<int>("SELECT ISNULL(MAX(lngCustTrID), 0) + 1 FROM tblCustTrans");
                // Every row gets the same new id, replacing whatever id it came with.
                foreach (DataRow row in dataTable.Rows) row["lngCustTrID"] = id;
                InsertRows(db, "tblCustTrans", dataTable);
                db.Commit();
                // The id is returned so the caller can use it for the rows that belong under it.
                return id;
            }
        }

        /// <summary>Adds the payment rows under a new id; returns it.</summary>
        public int InsertCustPayData(DataTable dataTable)
        {
            // Payments follow the same steps as transactions.
            using (var db = Open(true))
            {
                // One past the largest payment id; 1 on an empty table.
                int id = db.Scalar<int>("SELECT ISNULL(MAX(lngCustPayID), 0) + 1 FROM tblCustPay");
                foreach (DataRow row in dataTable.Rows) row["lngCustPayID"] = id;
                InsertRows(db, "tblCustPay", dataTable);
                db.Commit();
                return id;
            }
        }

        /// <summary>Adds the journal header under a new number; returns it.</summary>
        public int InsertJornalData(DataTable dataTable)
        {
            // The journal is inserted and its number read in the same transaction.
            using (var db = Open(true))
            {
                // lngJourID is left out so the database assigns the number.
                InsertRows(db, "tblJournal", dataTable, "lngJourID");
                // The largest number after the insert is taken as the new journal's number.
                int id = db.Scalar<int>("SELECT CAST(MAX(lngJourID) AS int) FROM tblJournal");
                db.Commit();
                return id;
            }
        }

        /// <summary>
        /// Entries go in with their ids as given, so the caller must already have set their journal
        /// number.
        /// </summary>
        public string InsertJornalEntData(DataTable dataTable)
        {
            using (var db = Open(true))
            {
                // Every entry row is inserted in one transaction.
                InsertRows(db, "tblJournalEnt", dataTable);
                db.Commit();
            }
            // Success is returned after the commit.
            return Success;
        }
    }
}
