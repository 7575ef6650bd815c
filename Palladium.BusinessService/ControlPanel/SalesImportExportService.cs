/*
 * Serves a sales import and export screen. It reads the lists an imported sheet is checked
 * against, exports invoices and orders filtered on one of a fixed set of date columns, and writes
 * sheet rows as recurring invoices or as sales orders and lay-bys. Each import comes in two forms.
 * The batch form shares one connection and commits only after every row. The per-row form opens
 * and commits a connection for each row, so it depends on the caller's order: a document's first
 * row (isInsert) adds the header, and later rows attach to the order last numbered. Adding an
 * order takes the next counter from tblLastIDs, then adds each row as a line, then sums the
 * customer's open orders again. Only SqlException becomes an "Error n: message" result; any other
 * exception reaches the caller.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using NorreLio.Palladium.Common.Tax;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The sales import and export screen (001's frmSalesImportExport): the lists an imported
    /// sheet is checked against, the recurring invoices (tblSalesRE/DT), sales orders and lay-bys
    /// (tblOrderDoc) and the EDI order look-ups (stores, GLNs and items by bar code).
    /// </summary>
    public class SalesImportExportService : ServiceBase
    {
        /// <summary>
        /// Column=property pairs for the tblOrderDoc columns whose names differ from
        /// OrderDocEntity's properties, used both when reading orders and when inserting them.
        /// </summary>
        private const string OrderMap = "strOrdDocID=DocumentNumber,strCustName=CustomerName,strCurrency=CurrencyCode,decDiscPerc=DiscountPercentage,decDiscAmt=DiscountAmount,decDiscAmtF=DiscountAmountForeign,decSubTotalF=SubTotalForeign,decVATF=VATForeign,decTotalF=TotalForeign,decExchange=ExchangeRate,strAddInfo=AdditionalInfo,strSubFormated=SubFormatted,strDiscFormatted=DiscountFormatted,strVATFormatted=VATFormatted,strTotFormatted=TotalFormatted,strDeliveryCostFormatted=DeliveryCostFormatted,decDeliveryCostF=DeliveryCostForeign,bitCleared=IsCleared,intDept=Dept";
        // The date columns an export may be filtered on (the screen's Date Entered / Document Date / Field 13 / Field 14).
        private static readonly string[] DateFields = { "dteJournalDate", "dteSystemDate", "dteField13", "dteField14" };

        /// <summary>The caption of the receipts' optional date field 13 (tblOptFields), null when none is set.</summary>
        public string GetFieldRecDoc13() => Scalar<string>("SELECT TOP 1 NULLIF(strRecDoc13, '') FROM tblOptFields");

        /// <summary>
        /// The same for the receipts' date field 14; NULLIF turns an empty caption into null, so
        /// the caller can tell an unset field from a named one.
        /// </summary>
        public string GetFieldRecDoc14() => Scalar<string>("SELECT TOP 1 NULLIF(strRecDoc14, '') FROM tblOptFields");

        /// <summary>
        /// strCustName, aliased CustomerName here, is the value that imported rows give as
        /// CustomerNumber and that Customer() passes to the look-ups.
        /// </summary>
        public IEnumerable<CustomerEntity> GetAllCustomer() => Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS Description, strCurrency AS Currency FROM tblCustomers ORDER BY strCustName");

        /// <summary>
        /// Every column of every tender type, ordered by name.
        /// </summary>
        public IEnumerable<TenderTypesEntity> GetAllTenderType() => Query<TenderTypesEntity>("SELECT * FROM tblTenderTypes ORDER BY strName");

        /// <summary>
        /// Only the item columns a sheet row is checked against: the number, description, type and
        /// both units.
        /// </summary>
        public IEnumerable<InvEntity> GetAllInventory() => Query<InvEntity>("SELECT strPartNumber, strDesc, intType, strSellUnit, strStockUnit FROM tblInv ORDER BY strPartNumber");

        /// <summary>
        /// The locations a line's location column must name.
        /// </summary>
        public IEnumerable<InvLocEntity> GetAllInvLocation() => Query<InvLocEntity>("SELECT strLocName, strDesc FROM tblInvLoc ORDER BY strLocName");

        /// <summary>
        /// Every tax code with all its columns, ordered by code.
        /// </summary>
        public IEnumerable<TaxCodeEntity> GetAllTaxCodes() => Query<TaxCodeEntity>("SELECT * FROM tblTaxCodes ORDER BY strTaxCode");

        /// <summary>
        /// Workshop technicians are left out, a null flag counting as not a technician; inactive
        /// people are still returned with bitInactive so the caller can treat them separately.
        /// </summary>
        public IEnumerable<SalesPersonEntity> GetAllSalesPerson() => Query<SalesPersonEntity>("SELECT strSalesName, bitInactive FROM tblSalesPersons WHERE ISNULL(bitIsWorkshopTechnician, 0) = 0 ORDER BY strSalesName");

        /// <summary>The item's description and its selling price on the customer's price list, the version current today.</summary>
        public InvPriceEntity GetStandardSP(string partNumber, string custName)
        {
            // The LEFT JOIN keeps the item when it has no price, and Selling is then 0. A version
            // with no finish date counts as current from its start onward. When several current
            // versions price the item, ORDER BY decSelling DESC with TOP 1 returns the highest
            // price. An unknown customer gives a null price list, so no price matches and Selling
            // is 0.
            return Single<InvPriceEntity>("SELECT TOP 1 I.strPartNumber AS PartNumber, I.strDesc AS PartDescription, ISNULL(P.decSelling, 0) AS Selling FROM tblInv I " +
                "LEFT JOIN tblInvPrice P ON P.strPartNumber = I.strPartNumber AND P.strPricelist = (SELECT strPricelist FROM tblCustomers WHERE strCustName = @SQCust) " +
                "AND P.uidPriceBasedID IN (SELECT uidPriceBasedID FROM tblPriceListsByDate WHERE dteStartDate <= GETDATE() AND ISNULL(dteFinishDate, '9999-12-31') >= GETDATE() AND ISNULL(bitInactive, 0) = 0) " +
                "WHERE I.strPartNumber = @SQPart ORDER BY P.decSelling DESC", new { SQPart = partNumber, SQCust = custName });
        }

        /// <summary>The recurring invoices, one row per line with its invoice's figures.</summary>
        public IEnumerable<SalesREEntity> GetInvoiceRecurring()
        {
            // The inner join drops invoices that have no lines, and the left join keeps lines
            // whose customer is missing, with a null CustomerName. The ordering keeps each
            // invoice's lines together in line-number order.
            return Query<SalesREEntity>("SELECT H.strREName AS RecurringName, H.dteLastProcDate AS LastProcDate, H.strCustName AS CustomerNumber, C.strCustDesc AS CustomerName, H.strSoldTo AS SoldTo, H.strShipTo AS ShipTo, " +
                "H.strReference AS Reference, H.decSubTotal AS SubTotal, H.decVAT AS VAT, H.decTotal AS Total, H.strNotes AS Notes, H.strPaidBy AS PaidBy, H.intAccount AS AccountNumber, H.strSalesName AS SalesName, H.strAddInfo AS AdditionalInfo, " +
                "H.decDiscPerc AS DiscountPerc, H.decDiscAmt AS DiscountAmount, D.strPartNumber AS InventoryNumber, D.strLocation AS Location, D.decQty AS Quantity, D.decPriceEaInc AS PriceEaInc, D.strTaxCode AS TaxCode, D.decLineTaxAmt AS LineTaxAmt, " +
                "D.decLineTotInc AS LineTotInc, D.decLineDiscPerc AS LineDiscPerc, D.decLineDiscAmt AS LineDiscAmt, D.strInvField1 AS InventoryField1, D.strInvField2 AS InventoryField2, D.strInvField3 AS InventoryField3, D.strInvField4 AS InventoryField4, " +
                "D.strInvField5 AS InventoryField5, D.strInvField6 AS InventoryField6, D.strLineField1 AS LineField1, D.strLineField2 AS LineField2, D.strLineField3 AS LineField3, D.strLineField4 AS LineField4, D.strLineField5 AS LineField5 " +
                "FROM tblSalesRE H INNER JOIN tblSalesREDT D ON D.strREName = H.strREName LEFT JOIN tblCustomers C ON C.strCustName = H.strCustName ORDER BY H.strREName, D.intLineNo");
        }

        /// <summary>The rows in one transaction: "Success: rows", or the first refused row's "Error n: message" with nothing kept.</summary>
        public string ImportInvoiceRecurring(ObservableCollection<SalesREEntity> salesREEntities)
        {
            // Only SqlException is caught; any other exception leaves the method before Commit.
            try
            {
                // One connection with a transaction serves every row, so all headers and lines are
                // committed together by the Commit after the loop.
                using (var db = Open(true))
                {
                    // Rows of one recurring name need not be adjacent, because each row checks for
                    // its header inside the same transaction and therefore sees a header that an
                    // earlier row inserted.
                    foreach (SalesREEntity row in salesREEntities)
                        ImportRecurring(db, row);
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                // ex.Number is the server's error number, in the same "Error n:" form that
                // ImportOrder uses for its own refusal.
                return "Error " + ex.Number + ": " + ex.Message;
            }
            // The count is the number of rows given. A row whose part number is not in tblInv adds
            // no line, because the line insert selects from tblInv, yet it is still counted.
            return "Success: " + salesREEntities.Count;
        }

        /// <summary>One sheet row: its recurring invoice is added with the first of its rows, each row adds a line.</summary>
        public string ImportInvoiceRecurring(SalesREEntity salesREEntities)
        {
            // Each call is its own transaction, so rows committed by earlier calls stay when a
            // later call fails.
            try
            {
                using (var db = Open(true))
                {
                    ImportRecurring(db, salesREEntities);
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": " + ex.Message;
            }
            // Success is the shared result text that the price list import also tests with
            // StartsWith.
            return Success;
        }

        private static void ImportRecurring(Db db, SalesREEntity row)
        {
            // The header lookup's parameter, holding only the recurring name.
            var key = new { SQName = row.RecurringName };
            if (db.Scalar<int>("SELECT COUNT(*) FROM tblSalesRE WHERE strREName = @SQName", key) == 0)
                db.Execute("INSERT INTO tblSalesRE (strREName, dteLastProcDate, strCustName, strSoldTo, strShipTo, strReference, decSubTotal, decVAT, decTotal, strNotes, intAccount, strSalesName, strAddInfo, decDiscPerc, decDiscAmt, strPaidBy) " +
                    "VALUES (@SQName, @SQLast, @SQCust, @SQSoldTo, @SQShipTo, @SQReference, @SQSub, @SQVAT, @SQTotal, @SQNotes, @SQAccount, @SQSalesName, @SQAddInfo, @SQDiscPerc, @SQDisc, @SQPaidBy)",
                    new { SQName = row.RecurringName, SQLast = row.LastProcDate, SQCust = row.CustomerNumber, SQSoldTo = row.SoldTo, SQShipTo = row.ShipTo, SQReference = row.Reference, SQSub = row.SubTotal, SQVAT = row.VAT, SQTotal = row.Total,
                        SQNotes = row.Notes, SQAccount = row.AccountNumber, SQSalesName = row.SalesName, SQAddInfo = row.AdditionalInfo, SQDiscPerc = row.DiscountPerc, SQDisc = row.DiscountAmount, SQPaidBy = row.PaidBy });
            // The line takes the item's description, selling unit and type; its stock quantity is the quantity in stocking units.
            db.Execute("INSERT INTO tblSalesREDT (strREName, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, strUnit, decPriceEaInc, strTaxCode, decLineTaxAmt, decLineTotInc, intType, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, " +
                "strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, decLineDiscPerc, decLineDiscAmt, decStockQty, strStockUnit, decSellFromStock, strSalesName) " +
                "SELECT @SQName, (SELECT ISNULL(MAX(intLineNo), 0) + 1 FROM tblSalesREDT WHERE strREName = @SQName), I.strPartNumber, @SQLoc, I.strDesc, @SQQty, I.strSellUnit, @SQPrice, @SQTaxCode, @SQTax, @SQTotal, I.intType, @SQI1, @SQI2, @SQI3, @SQI4, @SQI5, @SQI6, " +
                "@SQL1, @SQL2, @SQL3, @SQL4, @SQL5, @SQDiscPerc, @SQDisc, @SQQty * ISNULL(NULLIF(I.decSellFromStock, 0), 1), I.strSellStockUnit, I.decSellFromStock, @SQSalesName FROM tblInv I WHERE I.strPartNumber = @SQPart",
                new { SQName = row.RecurringName, SQPart = row.InventoryNumber, SQLoc = row.Location, SQQty = row.Quantity, SQPrice = row.PriceEaInc, SQTaxCode = row.TaxCode, SQTax = row.LineTaxAmt, SQTotal = row.LineTotInc,
                    SQI1 = row.InventoryField1, SQI2 = row.InventoryField2, SQI3 = row.InventoryField3, SQI4 = row.InventoryField4, SQI5 = row.InventoryField5, SQI6 = row.InventoryField6,
                    SQL1 = row.LineField1, SQL2 = row.LineField2, SQL3 = row.LineField3, SQL4 = row.LineField4, SQL5 = row.LineField5, SQDiscPerc = row.LineDiscPerc, SQDisc = row.LineDiscAmt, SQSalesName = row.SalesName });
        }

        /// <summary>
        /// Lay-bys go through the same order import as sales orders, with kind "LB" and the lay-by
        /// flag set.
        /// </summary>
        public string ImportLayBysStandard(ObservableCollection<OrderDocEntity> SOStandardList, string userLBNumber, string userName) => ImportOrders(SOStandardList, "LB", userLBNumber, userName, true);

        /// <summary>
        /// Per-row lay-by import; isInsert marks the first row of a document.
        /// </summary>
        public string ImportLayBysStandard(OrderDocEntity SOStandardList, string userLBNumber, string userName, bool isInsert) => ImportOrder(SOStandardList, "LB", userLBNumber, userName, true, isInsert);

        /// <summary>
        /// Sales orders use kind "SO" and leave the lay-by flag clear.
        /// </summary>
        public string ImportSalesOrderStandard(ObservableCollection<OrderDocEntity> SOStandardList, string userSONumber, string userName) => ImportOrders(SOStandardList, "SO", userSONumber, userName, false);

        /// <summary>
        /// Per-row sales order import; isInsert marks the first row of a document.
        /// </summary>
        public string ImportSalesOrderStandard(OrderDocEntity SOStandardList, string userSONumber, string userName, bool isInsert) => ImportOrder(SOStandardList, "SO", userSONumber, userName, false, isInsert);

        /// <summary>Each sheet document (the rows of one document number) as one new order with a line per row, in one transaction.</summary>
        private string ImportOrders(IEnumerable<OrderDocEntity> rows, string kind, string userPrefix, string userName, bool layby)
        {
            // Counts the documents added, not the rows.
            int count = 0;
            try
            {
                using (var db = Open(true))
                {
                    // The tax codes are read once for the whole batch, on their own connection
                    // outside this transaction.
                    var taxCodes = TaxCodes();
                    // GroupBy keeps documents in the order their first row appears, and a
                    // document's rows need not be adjacent. The sheet's document number only
                    // groups the rows; the stored number is newly generated.
                    foreach (var document in rows.GroupBy(r => r.DocumentNumber))
                    {
                        // The document's first row alone supplies the header fields.
                        string number = AddOrder(db, document.First(), kind, userPrefix, userName, layby);
                        foreach (OrderDocEntity row in document)
                            AddLine(db, number, row, taxCodes);
                        // Runs after the document's lines are added, so the customer's sum
                        // includes them.
                        OpenOrders(db, Customer(document.First()));
                        // Counts only documents whose header and lines were all added without an
                        // error.
                        count++;
                    }
                    // Nothing is committed until every document is added.
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": " + ex.Message;
            }
            return "Success: " + count;
        }

        /// <summary>
        /// One sheet row: the first row of a document (isInsert) adds the order under the next
        /// order number, every row adds its line to the order last numbered. "Success" or
        /// "Error n: message".
        /// </summary>
        private string ImportOrder(OrderDocEntity row, string kind, string userPrefix, string userName, bool layby, bool isInsert)
        {
            // Only SqlException is turned into an "Error n" result; any other exception reaches
            // the caller.
            try
            {
                using (var db = Open(true))
                {
                    // A row that is not a document's first row rebuilds the number from the
                    // current counter, with no plus one. That is the order the previous isInsert
                    // call added, provided the same kind and prefix are passed. With the counter
                    // at 41, the first row adds SO-000000042 and stores 42, and the next row
                    // rebuilds SO-000000042.
                    string number = isInsert ? AddOrder(db, row, kind, userPrefix, userName, layby) : OrderNumber(kind, userPrefix, db.Scalar<long>("SELECT ISNULL(MAX(lngSONumber), 0) FROM tblLastIDs"));
                    // When the rebuilt order does not exist, for example because its first row
                    // failed or was numbered with another prefix, the line is refused and nothing
                    // is committed.
                    if (db.Scalar<int>("SELECT COUNT(*) FROM tblOrderDoc WHERE strOrdDocID = @SQDoc", new { SQDoc = number }) == 0)
                        return "Error 547: the order " + number + " of this line was not imported.";
                    // This variant reads the tax codes again for every row.
                    AddLine(db, number, row, TaxCodes());
                    OpenOrders(db, Customer(row));
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": " + ex.Message;
            }
            // The row's line and the customer's new open-order sum are both committed when the
            // method gets here.
            return Success;
        }

        /// <summary>"SO-" (lay-bys "LB-"), the user's prefix and a dash when set, and the order counter as nine digits (as frmSalesQuote numbers its orders).</summary>
        private static string OrderNumber(string kind, string userPrefix, long counter) => kind + "-" + (string.IsNullOrEmpty(userPrefix) ? "" : userPrefix + "-") + counter.ToString("000000000");

        /// <summary>The sheet names the customer by its number; a row made by the program may give it as the name.</summary>
        private static string Customer(OrderDocEntity row) => string.IsNullOrEmpty(row.CustomerNumber) ? row.CustomerName : row.CustomerNumber;

        /// <summary>The company's sales tax codes, read as 001 reads them for the lines' tax objects.</summary>
        private static clTaxCodes TaxCodes()
        {
            // A separate SqlConnection is opened because the tax code object takes a SqlConnection
            // by ref, not the Db wrapper.
            var cn = new SqlConnection(new ManageConnectionString().GetConnection(""));
            try
            {
                cn.Open();
                // Sales tax codes are read here; the connection is disposed in finally whether the
                // constructor succeeds or throws.
                return new clTaxCodes(modTxFunctions.PL_TaxType.Sales, ref cn);
            }
            finally
            {
                cn.Dispose();
            }
        }

        /// <summary>
        /// As frmSalesImportExport: the address comes from the customer, the required date from
        /// tblCoOpts.intReqRec days after the document date; the order counter moves on. Returns
        /// the order number.
        /// </summary>
        private static string AddOrder(Db db, OrderDocEntity row, string kind, string userPrefix, string userName, bool layby)
        {
            // The next counter is the highest stored lngSONumber plus one, or 1 when tblLastIDs
            // has no row.
            long next = db.Scalar<long>("SELECT ISNULL(MAX(lngSONumber), 0) + 1 FROM tblLastIDs");
            // Kind "SO", prefix "AB" and counter 42 give "SO-AB-000000042"; an empty prefix gives
            // "SO-000000042".
            string number = OrderNumber(kind, userPrefix, next);
            string customerNumber = Customer(row);
            // The customer's description and address parts are read in order, then the term;
            // Part(i) below depends on that column order.
            var customer = db.Table("SELECT strCustDesc, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry, strTerm FROM tblCustomers WHERE strCustName = @SQCustID", new { SQCustID = customerNumber });
            // An unknown customer leaves an empty address and a null term.
            string address = "", term = null;
            if (customer.Rows.Count > 0)
            {
                var c = customer.Rows[0];
                // Convert.ToString turns DBNull into an empty string, so the length checks below
                // skip null parts.
                string Part(int i) => Convert.ToString(c[i]);
                // Description, street 1 and street 2 each end a line, city and province are
                // followed by two spaces, and postal code and country start new lines. With only
                // description "D", street "S", city "C" and postal "P" set, this gives "D⏎S⏎C
                // ⏎P".
                if (Part(0).Length > 0) address = Part(0) + Environment.NewLine;
                if (Part(1).Length > 0) address += Part(1) + Environment.NewLine;
                if (Part(2).Length > 0) address += Part(2) + Environment.NewLine;
                if (Part(3).Length > 0) address += Part(3) + "  ";
                if (Part(4).Length > 0) address += Part(4) + "  ";
                if (Part(5).Length > 0) address += Environment.NewLine + Part(5);
                if (Part(6).Length > 0) address += Environment.NewLine + Part(6);
                term = Part(7);
            }
            // An unset journal date (DateTime.MinValue) becomes today.
            DateTime date = row.JournalDate == DateTime.MinValue ? DateTime.Today : row.JournalDate;
            // The required date is this many days after the document date, 0 when unset: with 7
            // days, a document dated the 3rd is required on the 10th.
            int requiredDays = db.Scalar<int>("SELECT TOP 1 ISNULL(intReqRec, 0) FROM tblCoOpts");
            var order = new OrderDocEntity();
            // Copies every readable, writable, non-indexed property from the sheet row into a new
            // entity, so the overrides below leave the caller's row unchanged.
            foreach (var property in typeof(OrderDocEntity).GetProperties().Where(p => p.CanRead && p.CanWrite && p.GetIndexParameters().Length == 0))
                property.SetValue(order, property.GetValue(row));
            order.DocumentNumber = number;
            order.CustomerName = customerNumber;
            // Lay-bys also get document type 1, the type that OpenOrders sums and that
            // GetOrderDocData reads as sales orders; the lay-by flag set below tells them apart.
            order.DocType = 1;
            order.SystemDate = DateTime.Today;
            order.JournalDate = date;
            order.Required = date.AddDays(requiredDays);
            order.UserName = userName;
            order.SoldTo = address;
            order.ShipTo = address;
            order.Term = term;
            order.RevisionNumber = 1;
            // The map's extra entries for strNotes, strSalesName, bitIsLayby and strEDI name no
            // property; bitIsLayby and strNotes get their values from the UPDATE that follows.
            db.Insert("tblOrderDoc", order, OrderMap + ",strNotes=,strSalesName=,bitIsLayby=,strEDI=");
            // Sets the lay-by flag and clears the notes and the printed, emailed, bookmark, repair
            // and shipment audit flags of the new order.
            db.Execute("UPDATE tblOrderDoc SET bitIsLayby = @SQLayby, strNotes = '', bitPrinted = 0, bitEmailed = 0, bitBookmark = 0, bitIsRepair = 0, bitShipmentsAuditTrail = 0 WHERE strOrdDocID = @SQDoc", new { SQLayby = layby, SQDoc = number });
            // The UPDATE has no WHERE, so every row of tblLastIDs takes the new counter; an empty
            // table gets its first row instead.
            if (db.Execute("UPDATE tblLastIDs SET lngSONumber = @SQNum", new { SQNum = next }) == 0)
                db.Execute("INSERT INTO tblLastIDs (lngSONumber) VALUES (@SQNum)", new { SQNum = next });
            return number;
        }

        /// <summary>
        /// The row's line (a row without an item carries none): the item's description, the
        /// quantity also in stocking units, the tax object of its tax code as 001 keeps it (less the
        /// customer's and the item's exemptions) when the company has tax codes.
        /// </summary>
        private static void AddLine(Db db, string number, OrderDocEntity row, clTaxCodes taxCodes)
        {
            // A header-only row without an item adds no line.
            if (string.IsNullOrEmpty(row.InventoryNumber)) return;
            // A null or zero factor counts as 1, so the stock quantity equals the quantity.
            var item = db.Table("SELECT strDesc, ISNULL(NULLIF(decSellFromStock, 0), 1) AS decSellFromStock, strSellStockUnit FROM tblInv WHERE strPartNumber = @SQstrPartNumber", new { SQstrPartNumber = row.InventoryNumber });
            // An item missing from tblInv gets an empty description, a factor of 1 and a null
            // stock unit, but its line is still added.
            string description = item.Rows.Count > 0 ? Convert.ToString(item.Rows[0]["strDesc"]) : "";
            decimal fromStock = item.Rows.Count > 0 ? Convert.ToDecimal(item.Rows[0]["decSellFromStock"]) : 1;
            byte[] taxObject = null;
            // The serialized tax object is built only when the company has tax codes set up;
            // otherwise imgTaxObj is left out of the insert.
            if (!taxCodes.TaxNotSetup)
            {
                var exemptions = new clTaxExemptions();
                // Customer exemptions are found through the same customer value the order header
                // uses.
                foreach (string tax in db.Values<string>("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", new { SQCustName = Customer(row) }))
                    exemptions.Add(tax);
                var itemExemptions = new clTaxExemptions();
                foreach (string tax in db.Values<string>("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", new { SQPart = row.InventoryNumber }))
                    itemExemptions.Add(tax);
                var taxLine = new clTaxLine(ref taxCodes, ref exemptions, ref itemExemptions);
                taxLine.InputTaxCode = row.TaxCode;
                // The line amount given to the tax object is the tax-inclusive or tax-exclusive
                // total, depending on the tax code.
                taxLine.InputLineAmount = taxLine.ReturnTaxIncluded() ? row.LineTotInc : row.LineTotExc;
                taxObject = modTxFunctions.TaxObjectSerialize(taxLine);
            }
            int line = row.LineNumber > 0 ? row.LineNumber : db.Scalar<int>("SELECT ISNULL(MAX(intLineNo), 0) + 1 FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc", new { SQDoc = number });
            var fields = new Dictionary<string, object>
            {
                ["strOrdDocID"] = number, ["intLineNo"] = line, ["strPartNumber"] = row.InventoryNumber, ["strLocation"] = row.Location, ["strPartDesc"] = description, ["decQty"] = row.Quantity, ["decQtyRemaining"] = row.Quantity,
                ["strUnit"] = row.Unit, ["intType"] = row.Type, ["decPriceEaExc"] = row.PriceEaExc, ["decLineTotExc"] = row.LineTotExc, ["decLineTaxAmt"] = row.LineTaxAmt, ["decPriceEaInc"] = row.PriceEaInc, ["decLineTotInc"] = row.LineTotInc,
                ["strTaxCode"] = row.TaxCode, ["strCurrency"] = row.CurrencyCode, ["bitIsForeign"] = row.IsForeign, ["decPriceEaExcF"] = row.PriceEaExcF, ["decLineTotExcF"] = row.LineTotExcF,
                ["decLineTaxAmtF"] = row.LineTaxAmtF, ["decEaIncTaxF"] = row.EaIncTaxF, ["decTotIncTaxF"] = row.TotIncTaxF, ["decLineDiscPerc"] = row.LineDiscPerc, ["decLineDiscAmt"] = row.LineDiscAmt, ["decLineDiscAmtF"] = row.LineDiscAmtF,
                ["bitDiscountTax"] = false, ["decStockQty"] = row.Quantity * fromStock, ["strStockUnit"] = item.Rows.Count > 0 ? item.Rows[0]["strSellStockUnit"] : null, ["decStockQtyRemain"] = row.Quantity * fromStock,
                ["strInvField1"] = row.InventoryField1, ["strInvField2"] = row.InventoryField2, ["strInvField3"] = row.InventoryField3, ["strInvField4"] = row.InventoryField4, ["strInvField5"] = row.InventoryField5, ["strInvField6"] = row.InventoryField6,
                ["strLineField1"] = row.LineField1, ["strLineField2"] = row.LineField2, ["strLineField3"] = row.LineField3, ["strLineField4"] = row.LineField4, ["strLineField5"] = row.LineField5, ["strLineField6"] = row.LineField6,
                ["strLineField7"] = row.LineField7, ["strLineField8"] = row.LineField8, ["strLineField9"] = row.LineField9, ["strLineField10"] = row.LineField10, ["strLineField11"] = row.LineField11, ["strLineField12"] = row.LineField12,
            };
            // Added only when a tax object was built, so the column list below includes imgTaxObj
            // only then.
            if (taxObject != null) fields["imgTaxObj"] = taxObject;
            // The column list and the parameter names both come from the dictionary's keys, so
            // each column is bound to the parameter of the same name, such as strOrdDocID to
            // @strOrdDocID.
            db.Execute("INSERT INTO tblOrderDocDT (" + string.Join(", ", fields.Keys) + ") VALUES (" + string.Join(", ", fields.Keys.Select(k => "@" + k)) + ")", fields);
        }

        /// <summary>The customer's open orders summed again (001's statement).</summary>
        private static void OpenOrders(Db db, string customer)
        {
            // Sums each line's remaining share of its total excluding tax, rounded to 2 places,
            // over the customer's uncleared type 1 orders, and does the same for the foreign
            // totals. A line of 100 for 4 units with 1 remaining adds 25. With no such lines the
            // sum is 0.
            db.Execute("UPDATE tblCustomers SET decOpenOrders = ISNULL((SELECT SUM(ROUND((DTL.decLineTotExc / DTL.decQty) * DTL.decQtyRemaining, 2)) FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.strCustName = @CustNumber1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0), decOpenOrdersF = ISNULL((SELECT SUM(ROUND((DTL.decLineTotExcF / DTL.decQty) * DTL.decQtyRemaining, 2)) FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.strCustName = @CustNumber1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0) WHERE strCustName = @CustNumber2",
                new { CustNumber1 = customer, CustNumber2 = customer });
        }

        /// <summary>The invoices whose chosen date column falls in the period.</summary>
        public IEnumerable<InvoiceDocEntity> GetInvoiceData(DateTime startDate, DateTime endDate, string filterDateField)
        {
            // The column name is concatenated into the SQL, so it passes through DateField first;
            // BETWEEN includes both end dates.
            return Query<InvoiceDocEntity>("SELECT * FROM tblInvoiceDoc WHERE " + DateField(filterDateField) + " BETWEEN @SQStart AND @SQEnd ORDER BY strInvDocID", new { SQStart = startDate, SQEnd = endDate });
        }

        /// <summary>The orders of the type (1 sales orders, 2 quotes, 3 credit requests) in the period, open (showActive) or cleared.</summary>
        public IEnumerable<OrderDocEntity> GetOrderDocData(DateTime startDate, DateTime endDate, string filterDateField, bool showActive, int docType)
        {
            // showActive true selects uncleared orders (SQCleared false), and a null cleared flag
            // counts as uncleared; OrderMap maps the differing columns back onto the entity.
            return Query<OrderDocEntity>("SELECT * FROM tblOrderDoc WHERE intDocType = @SQType AND ISNULL(bitCleared, 0) = @SQCleared AND " + DateField(filterDateField) + " BETWEEN @SQStart AND @SQEnd ORDER BY strOrdDocID",
                new { SQType = docType, SQCleared = !showActive, SQStart = startDate, SQEnd = endDate }, OrderMap);
        }

        private static string DateField(string filterDateField)
        {
            // Matching ignores case and returns the list's own spelling, so only the four known
            // column names can reach the SQL.
            string field = DateFields.FirstOrDefault(f => string.Equals(f, filterDateField, StringComparison.OrdinalIgnoreCase));
            // An unknown column throws before any query runs.
            if (field == null) throw new ArgumentException("The documents cannot be filtered on " + filterDateField + ".", nameof(filterDateField));
            return field;
        }

        /// <summary>
        /// Used as an existence check: 0 when the customer is missing, 1 or more when it exists.
        /// </summary>
        public int GetSalesImportExportCustomerCount(string customerName) => Scalar<int>("SELECT COUNT(strCustName) FROM tblCustomers WHERE strCustName = @SQstrCustName", new { SQstrCustName = customerName });

        /// <summary>
        /// Used as an existence check on the part number: 0 when the item is missing.
        /// </summary>
        public int GetSalesImportExportPartNumber(string partNumber) => Scalar<int>("SELECT COUNT(strPartNumber) FROM tblInv WHERE strPartNumber = @SQstrPartNumber", new { SQstrPartNumber = partNumber });

        /// <summary>The customer and store of an EDI order: the customer location numbered storeNumber of a customer with the GLN (frmSalesImportExport's look-up).</summary>
        public IEnumerable<SOEdconEntity> GetOrderInfo(string storeNumber, string customerGLN)
        {
            // TOP (1) returns at most one match, and missing location names come back as empty
            // strings.
            return Query<SOEdconEntity>("SELECT TOP (1) ISNULL(tblCustomerLoc.strCustName, N'') AS CustomerName, ISNULL(tblCustomerLoc.strLocName, N'') AS LocationName, tblSalesOrderEDICustomers.strGLN AS CustomerGLN, tblSalesOrderEDIs.strEDI AS EDI, tblCustomerLoc.strNumber AS StoreNumber " +
                "FROM tblCustomerLoc INNER JOIN tblSalesOrderEDICustomers ON tblCustomerLoc.strCustName = tblSalesOrderEDICustomers.strCustName INNER JOIN tblSalesOrderEDIs ON tblSalesOrderEDICustomers.strEDI = tblSalesOrderEDIs.strEDI " +
                "WHERE (tblCustomerLoc.strNumber = @SQstrNumber) AND (tblSalesOrderEDICustomers.strGLN = @SQstrGLN)", new { SQstrNumber = storeNumber, SQstrGLN = customerGLN });
        }

        /// <summary>A stock item found by number or bar code, with its price on the customer's price list (frmSalesImportExport's look-up).</summary>
        public IEnumerable<SOEdconEntity> GetItemInfo(string partNumber, string custNumber)
        {
            // The value is matched against the part number and both bar codes, and only items of
            // type 1 are returned. Because the customer test is in WHERE on a left-joined table,
            // an item with no price on the customer's price list returns no row.
            return Query<SOEdconEntity>("SELECT TOP 1 tblInv.strPartNumber AS ItemBarcode, tblInv.strDesc AS ItemDescription, ISNULL(tblInvPrice.decSelling,0) AS SystemPrice FROM tblInv LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " +
                "LEFT OUTER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID LEFT OUTER JOIN tblCustomers ON tblPricelists.strPricelist = tblCustomers.strPricelist " +
                "WHERE (tblInv.intType = 1) AND (tblInv.strPartNumber = @SQstrPartNumber OR tblInv.strBarCode = @SQstrPartNumber OR tblInv.strBarCode2 = @SQstrPartNumber) AND (tblCustomers.strCustName = @SQstrCustName)", new { SQstrPartNumber = partNumber, SQstrCustName = custNumber });
        }

        /// <summary>The customer and store description of a store number (a customer location).</summary>
        public IEnumerable<SOEdconEntity> GetStoreInfo(string storeNumber)
        {
            // Returns the first location with that store number, whichever customer it belongs to.
            return Query<SOEdconEntity>("SELECT TOP 1 strCustName AS CustomerName, strLocName AS LocationName, strNumber AS StoreNumber FROM tblCustomerLoc WHERE strNumber = @SQstrNumber", new { SQstrNumber = storeNumber });
        }

        /// <summary>As GetItemInfo, the price also given as the import price (the game-store orders carry none).</summary>
        public IEnumerable<SOEdconEntity> GetItemInfoSoGame(string partNumber, string custNumber)
        {
            // ToList materializes the rows, so the ImportPrice set below stays on the objects that
            // are returned.
            var items = GetItemInfo(partNumber, custNumber).ToList();
            foreach (var item in items)
                item.ImportPrice = item.SystemPrice;
            return items;
        }
    }
}
