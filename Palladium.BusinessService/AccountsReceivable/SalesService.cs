/*
 * Saves the sales screen's documents in one database session that is committed only at the end of
 * each public call. Order-type documents go to SaveOrder, which picks a number and rewrites the
 * header and lines whole. Invoices and credit notes go to PostInvoice. It numbers the document and
 * builds one journal line by line: revenue, tax shares from TaxShares, and cost of sales. The
 * receivable entry then balances the journal, and the document, the customer transaction and its
 * first movement are written. PayNow may settle it at once, and KeepLastId raises the matching
 * tblLastIDs counter last.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;
using InventoryNotFoundException = Palladium.Common.Helpers.InventoryNotFoundException;
using Palladium.Entities;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// Sales documents. Invoices and credit notes (tblInvoiceDoc, tblInvoiceDocDT) are posted: the
    /// customer owes the document (tblCustTrans and its first movement in tblCustTransDT), the ledger
    /// takes it through JournalPosting (receivable against each item's revenue account and the tax
    /// accounts of the lines' tax codes, and for stock items the cost from stock to cost of sales),
    /// and stock leaves the location (tblInvExt; stock a delivery advice took out is invoiced from the
    /// delivery advice account instead). A sale not on account is paid at once into the tender's
    /// account. Orders, quotes, lay-bys and credit requests (tblOrderDoc, tblOrderDocDT)
    /// are kept without posting. The document numbers go on in tblLastIDs.
    /// </summary>
    public partial class SalesService : ServiceBase
    {
        public SalesService()
        {
        }

        public SalesService(string connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Every type not listed here is posted through PostInvoice, so a new order-like enum
        /// member must be added here or it would be posted. CreditRequest counts as an order, not a
        /// credit.
        /// </summary>
        private static bool IsOrder(ARSalesType type) => type == ARSalesType.SalesOrder || type == ARSalesType.SALESORDER || type == ARSalesType.Order || type == ARSalesType.Quote
            || type == ARSalesType.SalesQuote || type == ARSalesType.Quotation || type == ARSalesType.Layby || type == ARSalesType.LayBy || type == ARSalesType.CreditRequest;

        /// <summary>
        /// Only these two members reverse the journal sides and the stock movement. Every other
        /// posted type is treated as an invoice.
        /// </summary>
        private static bool IsCredit(ARSalesType type) => type == ARSalesType.CreditNote || type == ARSalesType.Credit;

        /// <summary>tblOrderDoc.intDocType of an order document: 1 order (lay-bys too), 2 quote, 3 credit request.</summary>
        private static int OrderDocType(ARSalesType type) => type == ARSalesType.CreditRequest ? 3
            : type == ARSalesType.Quote || type == ARSalesType.SalesQuote || type == ARSalesType.Quotation ? 2 : 1;

        /// <summary>Saves the document the sales screen accepted and returns it with its number (and, for an invoice, its journal).</summary>
        public SalesHelperEntity ProcessInvoice(SalesHelperEntity salesHelperEntity, bool isLineSalesPerson = false)
        {
            var sales = salesHelperEntity;
            // TransactionType holds the enum's integer value. The cast does not check it, so an
            // unknown value is simply not an order and is posted as an invoice.
            var type = (ARSalesType)sales.TransactionType;
            // All writes use this one db. An exception thrown before Commit leaves the using block
            // without committing, so a failed line or a missing customer saves nothing of the
            // document.
            using (var db = Open(true))
            {
                if (IsOrder(type))
                    SaveOrder(db, sales, type);
                else
                    PostInvoice(db, sales, IsCredit(type), isLineSalesPerson);
                db.Commit();
            }
            // The same object comes back, now carrying the number chosen by NextNumber and, for
            // posted documents, the ReceiptsHelper PostInvoice filled in.
            return sales;
        }

        /// <summary>An order converted to an invoice: the invoice is posted and what it took comes off the order's lines.</summary>
        public SalesHelperEntity ProcessInvoiceConvert(SalesHelperEntity salesHelperEntity)
        {
            var sales = salesHelperEntity;
            using (var db = Open(true))
            {
                // A conversion always posts as an invoice, never a credit, and every line takes
                // the header's salesperson.
                PostInvoice(db, sales, false, false);
                if (!string.IsNullOrEmpty(sales.ExistingSoNumber))
                {
                    // Each invoice line takes its quantity off every order line with the same part
                    // number, stopping at zero. With 5 remaining, 3 invoiced leaves 2, and 7
                    // invoiced leaves 0. Stock quantity falls back to Qty when StockQty is 0, as
                    // it did when the order was saved.
                    foreach (var line in sales.SalesEntities ?? new System.Collections.ObjectModel.ObservableCollection<SalesEntity>())
                        db.Execute("UPDATE tblOrderDocDT SET decQtyRemaining = CASE WHEN ISNULL(decQtyRemaining, 0) > @SQQty THEN decQtyRemaining - @SQQty ELSE 0 END, decStockQtyRemain = CASE WHEN ISNULL(decStockQtyRemain, 0) > @SQStock THEN decStockQtyRemain - @SQStock ELSE 0 END " +
                            "WHERE strOrdDocID = @SQDoc AND strPartNumber = @SQPart", new { SQQty = line.Qty, SQStock = line.StockQty == 0 ? line.Qty : line.StockQty, SQDoc = sales.ExistingSoNumber, SQPart = line.Number });
                    // The order is closed and linked to the invoice only when no line has anything
                    // remaining. A partly invoiced order stays open with its reduced remainders.
                    db.Execute("UPDATE tblOrderDoc SET bitCleared = 1, strInvDocID = @SQInv WHERE strOrdDocID = @SQDoc AND NOT EXISTS (SELECT 1 FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc AND ISNULL(decQtyRemaining, 0) > 0)",
                        new { SQInv = sales.DocumentNumber, SQDoc = sales.ExistingSoNumber });
                }
                db.Commit();
            }
            return sales;
        }

        /// <summary>An order (with a receipt taken on it, when given) saved as ProcessInvoice saves it.</summary>
        public SalesHelperEntity AddUpdateOrderDoc(SalesHelperEntity salesHelperEntity, ReceiptsHelper receiptsHelper)
        {
            var sales = salesHelperEntity;
            using (var db = Open(true))
            {
                SaveOrder(db, sales, (ARSalesType)sales.TransactionType);
                db.Commit();
            }
            // The receipt is recorded only after the order's commit, and only when its total is
            // non-zero. A failure there does not undo the saved order.
            if (receiptsHelper != null && receiptsHelper.Total != 0)
                sales.ReceiptsHelper = new ReceiptsService().ReceiptRecord(receiptsHelper);
            return sales;
        }

        /// <summary>
        /// For an adjusted or fixed-number document the given number is kept as is, which lets
        /// SaveOrder overwrite the existing order under it. Otherwise the given or generated number
        /// is checked against the table. While it is taken, GetNextDocNumber is asked again with
        /// offsets 1, 2, 3…, so an unfixed number that already exists is never reused.
        /// </summary>
        private string NextNumber(Db db, SalesHelperEntity sales, string table, string key)
        {
            if (!string.IsNullOrEmpty(sales.DocumentNumber) && (sales.IsAdjustingInv || sales.IsFixDocNumber))
                return sales.DocumentNumber;
            string number = !string.IsNullOrEmpty(sales.DocumentNumber) ? sales.DocumentNumber : Convert.ToString(CommonFunctions.GetNextDocNumber(sales, 0, 1, null, false, 0)[0]);
            for (long add = 1; db.Scalar<int>("SELECT COUNT(*) FROM " + table + " WHERE " + key + " = @SQDoc", new { SQDoc = number }) > 0; add++)
                number = Convert.ToString(CommonFunctions.GetNextDocNumber(sales, add, 1, null, false, 0)[0]);
            return number;
        }

        /// <summary>Keeps the counter the document's number came from (the highest used so far).</summary>
        private static void KeepLastId(Db db, string column, long used)
        {
            // A zero or negative number leaves the counter untouched.
            if (used <= 0) return;
            // The update only ever raises the counter: stored 41 with 42 used becomes 42, while
            // stored 50 stays 50. A row is inserted only when the update changed nothing and the
            // table is empty. When rows exist but already hold a higher number, nothing is
            // written.
            if (db.Execute("UPDATE tblLastIDs SET " + column + " = @SQNum WHERE ISNULL(" + column + ", 0) < @SQNum", new { SQNum = used }) == 0
                && db.Scalar<int>("SELECT COUNT(*) FROM tblLastIDs") == 0)
                db.Execute("INSERT INTO tblLastIDs (" + column + ") VALUES (@SQNum)", new { SQNum = used });
        }

        private void SaveOrder(Db db, SalesHelperEntity sales, ARSalesType type)
        {
            // This must run first, since the delete and every insert below key on the chosen
            // number.
            sales.DocumentNumber = NextNumber(db, sales, "tblOrderDoc", "strOrdDocID");
            var key = new { SQDoc = sales.DocumentNumber };
            // An order is never updated in place. Any earlier lines, then the header, under this
            // number are removed and everything is written again.
            db.Execute("DELETE FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc", key);
            db.Execute("DELETE FROM tblOrderDoc WHERE strOrdDocID = @SQDoc", key);
            // A new or resaved order always starts uncleared. The journal date defaults to today,
            // the currency falls back to the home code, and an exchange rate of 0 is stored as 1.
            db.Execute("INSERT INTO tblOrderDoc (strOrdDocID, strCustName, dteJournalDate, dteRequired, dteSystemDate, strReference, strUserName, intDocType, bitIsLayby, bitCleared, decSubTotal, decVAT, decTotal, decDiscPerc, decDiscAmt, " +
                "strCurrency, bitIsForeign, decExchange, strSalesName, strTerm, strSoldTo, strShipTo, strNotes, strAddInfo, strStatusTypeCode, strDelMethodCode, decDeliveryCost) " +
                "VALUES (@SQDoc, @SQCust, @SQDate, @SQRequired, GETDATE(), @SQReference, @SQUser, @SQType, @SQLayby, 0, @SQSub, @SQVAT, @SQTotal, @SQDiscPerc, @SQDisc, @SQCurrency, @SQForeign, @SQExchange, @SQSalesName, @SQTerm, @SQSoldTo, @SQShipTo, @SQNotes, @SQAddInfo, @SQStatus, @SQDelMethod, @SQDelCost)",
                new { SQDoc = sales.DocumentNumber, SQCust = sales.CustName, SQDate = sales.JournalDate ?? DateTime.Today, SQRequired = sales.Required, SQReference = sales.Reference, SQUser = sales.UserName, SQType = OrderDocType(type),
                    SQLayby = type == ARSalesType.Layby || type == ARSalesType.LayBy, SQSub = sales.SubTotal, SQVAT = sales.VAT, SQTotal = sales.Total, SQDiscPerc = sales.DiscountPercentage, SQDisc = sales.DiscountAmount,
                    SQCurrency = string.IsNullOrEmpty(sales.CustomerCurrencyCode) ? sales.PL_HomeCurrencyCode : sales.CustomerCurrencyCode, SQForeign = sales.IsForeign, SQExchange = sales.ExchangeValue == 0 ? 1 : sales.ExchangeValue,
                    SQSalesName = sales.SelectedSalesPerson, SQTerm = sales.Term, SQSoldTo = sales.SoldTo, SQShipTo = sales.ShipTo, SQNotes = sales.Notes, SQAddInfo = sales.AdditionalInfo, SQStatus = sales.SelectedStatusType?.StatusTypeCode,
                    SQDelMethod = sales.SelectedDeliveryMethod, SQDelCost = sales.DeliveryCost });
            // The counter only numbers lines that have no number of their own. Lines numbered 0, 0
            // and 5 are saved as 1, 2 and 5.
            int number = 0;
            foreach (var line in Lines(sales))
                db.Execute("INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strPartDesc, strLocation, decQty, decQtyRemaining, decStockQty, decStockQtyRemain, strUnit, intType, decPriceEaInc, decLineTotInc, decLineTaxAmt, decLineTotExc, decLineDiscPerc, decLineDiscAmt, strTaxCode, strSalesName) " +
                    "VALUES (@SQDoc, @SQLine, @SQPart, @SQDesc, @SQLoc, @SQQty, @SQQty, @SQStock, @SQStock, @SQUnit, @SQType, @SQPrice, @SQAmount, @SQTax, @SQExcl, @SQDiscPerc, @SQDisc, @SQTaxCode, @SQSalesName)",
                    new { SQDoc = sales.DocumentNumber, SQLine = line.LineNumber != 0 ? line.LineNumber : ++number, SQPart = line.Number, SQDesc = line.Description, SQLoc = line.Location, SQQty = line.Qty, SQStock = line.StockQty == 0 ? line.Qty : line.StockQty,
                        SQUnit = line.Unit, SQType = line.Type, SQPrice = line.Price, SQAmount = line.Amount, SQTax = line.Tax, SQExcl = line.Amount - line.Tax, SQDiscPerc = line.DiscountPercentage, SQDisc = line.Discount, SQTaxCode = line.TaxCode, SQSalesName = line.SalesPerson ?? sales.SelectedSalesPerson });
            // Quotes and credit requests keep their own counters. Orders and lay-bys share
            // lngSONumber, which takes the larger of the two next numbers.
            if (type == ARSalesType.Quote || type == ARSalesType.SalesQuote || type == ARSalesType.Quotation) KeepLastId(db, "lngQuoteNumber", sales.NextQuoteNumber);
            else if (type == ARSalesType.CreditRequest) KeepLastId(db, "lngCRNumber", sales.NextCRNumber);
            else KeepLastId(db, "lngSONumber", Math.Max(sales.NextSONumber, sales.NextLBNumber));
        }

        /// <summary>
        /// Rows with no part number, or marked deleted, are neither saved nor posted. A null
        /// collection counts as no lines.
        /// </summary>
        private static IEnumerable<SalesEntity> Lines(SalesHelperEntity sales) => (sales.SalesEntities ?? new System.Collections.ObjectModel.ObservableCollection<SalesEntity>()).Where(l => !string.IsNullOrEmpty(l.Number) && !l.IsDeletedRow);

        private void PostInvoice(Db db, SalesHelperEntity sales, bool credit, bool isLineSalesPerson)
        {
            // A posted invoice is never rewritten. Adjusting one with a number already given is
            // refused before anything is written.
            if (sales.IsAdjustingInv && !string.IsNullOrEmpty(sales.DocumentNumber))
                throw new InvalidUserOperationException("The invoice " + sales.DocumentNumber + " is posted; adjust it with a credit note.");
            sales.DocumentNumber = NextNumber(db, sales, "tblInvoiceDoc", "strInvDocID");
            // An unknown customer stops the posting here, before any journal or stock row is
            // written.
            var customer = db.Query<CustomerEntity>("SELECT strCustDesc AS CustomerDesc, intGLNumberAR AS ARAccount FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = sales.CustName }).FirstOrDefault()
                ?? throw new InvalidUserOperationException("The customer " + sales.CustName + " does not exist.");
            // Under control accounts a customer with its own AR account posts there, and any other
            // customer posts to the linked AR account. Receivable applies the same rule for
            // callers that hold only the name.
            bool controlAccounts = db.Scalar<bool>("SELECT TOP 1 ISNULL(bitAllowControlAccAR, 0) FROM tblCoOpts");
            string receivable = controlAccounts && !string.IsNullOrEmpty(customer.ARAccount) ? customer.ARAccount : JournalPosting.LinkedAccount(db, "AR");
            // A foreign document converts at its exchange rate only when that rate is positive.
            // Otherwise amounts pass through at 1.
            decimal rate = sales.IsForeign && sales.ExchangeValue > 0 ? sales.ExchangeValue : 1m;
            // Each converted amount is rounded to cents on its own, using banker's rounding. 10.00
            // at 1.2345 is 12.345, which becomes 12.34.
            decimal Home(decimal amount) => Math.Round(amount * rate, 2);
            DateTime date = sales.JournalDate ?? DateTime.Today;
            // The department is the leading number of the selected text, so "12 Workshop" gives
            // 12. Null or non-numeric text gives 0, which the header stores as NULL.
            int dept = int.TryParse((sales.SelectedDepartment ?? "").Split(' ')[0], out int d) ? d : 0;

            // The customer's side gets what the lines credit, so the journal balances to the cent.
            var journal = new JournalPosting(db, date, JournalPosting.ModuleCustomers, JournalPosting.EntrySalesInvoice, sales.DocumentNumber, sales.CustName + " - " + customer.CustomerDesc);
            // Holds the signed home-currency total of everything the lines post. The receivable
            // entry takes exactly this figure.
            decimal owed = 0;
            int number = 0;
            foreach (var line in Lines(sales))
            {
                var item = db.Table("SELECT intType, intGLRevenue, intGLAsset, intGLExpCOGS FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = line.Number });
                // An unknown part aborts the whole document, since nothing has been committed yet.
                if (item.Rows.Count == 0) throw new InventoryNotFoundException("The item " + line.Number + " does not exist.");
                var row = item.Rows[0];
                // Ex-tax and tax are rounded separately, so their sum may differ by a cent from
                // the rounded line amount. The journal stays balanced because owed is built from
                // these same rounded figures.
                decimal excl = Home(line.Amount - line.Tax), tax = Home(line.Tax);
                // A negative amount or a credit note flips the entry's side, and both together
                // flip it back. The same rule sets every side in this method.
                journal.Add(Convert.ToString(row["intGLRevenue"]), Math.Abs(excl), (excl >= 0) != credit, sales.DocumentNumber, dept);
                owed += excl;
                foreach (var share in TaxShares(db, line.TaxCode, tax))
                {
                    journal.Add(share.Key, Math.Abs(share.Value), (share.Value >= 0) != credit, sales.DocumentNumber, dept);
                    // The shares add up to the line's tax, because TaxShares gives the last tax
                    // the remainder. Owed therefore grows by exactly ex-tax plus tax.
                    owed += share.Value;
                }
                // Stock quantity falls back to the sold quantity when it is 0. The cost and the
                // stock movement both use it.
                decimal stockQty = line.StockQty != 0 ? line.StockQty : line.Qty;
                // Example: a cost of 15.00 each with 3 in stock units gives 45.00.
                decimal cost = Math.Round(line.Cost * stockQty, 2);
                // A NULL type counts as 0, which is not a stock type.
                int itemType = row["intType"] == DBNull.Value ? 0 : Convert.ToInt32(row["intType"]);
                // Only stock and inventory items post a cost and move stock, and only when stock
                // is integrated. Other types post revenue and tax alone.
                bool stock = (itemType == (int)ItemType.StockItem || itemType == (int)ItemType.Inventory) && !sales.PL_NonIntegratedStock;
                // Stock a delivery advice already took out is invoiced from the delivery advice account at the cost it left at.
                decimal? delivered = string.IsNullOrEmpty(sales.ExistingDANumber) ? null
                    : db.Scalar<decimal?>("SELECT SUM(ISNULL(decCOGS, 0)) FROM tblOrderDocDADT WHERE strOrdDADocID = @SQDA AND strPartNumber = @SQPart", new { SQDA = sales.ExistingDANumber, SQPart = line.Number });
                // SUM over no delivery-advice rows for the part is NULL. A part missing from the
                // delivery advice therefore takes the location path below.
                if (stock && delivered.HasValue)
                {
                    // The delivery advice's recorded cost replaces the computed one. Location
                    // stock is not touched again, since it already left.
                    cost = delivered.Value;
                    journal.Add(Convert.ToString(row["intGLExpCOGS"]), Math.Abs(cost), (cost < 0) != credit, sales.DocumentNumber, dept);
                    journal.Add(JournalPosting.LinkedAccount(db, "DelAdvice"), Math.Abs(cost), (cost >= 0) != credit, sales.DocumentNumber, dept);
                }
                else if (stock)
                {
                    journal.Add(Convert.ToString(row["intGLExpCOGS"]), Math.Abs(cost), (cost < 0) != credit, sales.DocumentNumber, dept);
                    journal.Add(Convert.ToString(row["intGLAsset"]), Math.Abs(cost), (cost >= 0) != credit, sales.DocumentNumber, dept);
                    // An invoice moves stock out and a credit note brings it back. With 3 units at
                    // 45.00, an invoice subtracts 3 and 45.00 at the line's location, and a credit
                    // adds them. A location with no tblInvExt row for the part is left unchanged.
                    decimal moved = credit ? stockQty : -stockQty, value = credit ? cost : -cost;
                    db.Execute("UPDATE tblInvExt SET decOnHand = ISNULL(decOnHand, 0) + @SQQty, decAvail = ISNULL(decAvail, 0) + @SQQty, decValue = ISNULL(decValue, 0) + @SQValue WHERE strPartNumber = @SQPart AND strLocName = @SQLoc",
                        new { SQQty = moved, SQValue = value, SQPart = line.Number, SQLoc = line.Location });
                }
                // Amounts are stored in home currency, and the foreign originals are kept only for
                // foreign documents. Cost is recorded only for stock items. Lines are numbered as
                // in SaveOrder, but the salesperson comes from the line only when
                // isLineSalesPerson is set.
                db.Execute("INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, strPartDesc, strLocation, decQty, decStockQty, strUnit, intType, decPriceEaInc, decLineTotInc, decLineTaxAmt, decLineTotExc, decLineDiscAmt, strTaxCode, strSalesName, decCOGS, bitIsForeign, strCurrency, decTotIncTaxF, decLineTotExcF, decLineTaxAmtF) " +
                    "VALUES (@SQDoc, @SQLine, @SQPart, @SQDesc, @SQLoc, @SQQty, @SQStock, @SQUnit, @SQType, @SQPrice, @SQAmount, @SQTax, @SQExcl, @SQDisc, @SQTaxCode, @SQSalesName, @SQCost, @SQForeign, @SQCurrency, @SQAmountF, @SQExclF, @SQTaxF)",
                    new { SQDoc = sales.DocumentNumber, SQLine = line.LineNumber != 0 ? line.LineNumber : ++number, SQPart = line.Number, SQDesc = line.Description, SQLoc = line.Location, SQQty = line.Qty, SQStock = stockQty, SQUnit = line.Unit, SQType = itemType,
                        SQPrice = line.Price, SQAmount = Home(line.Amount), SQTax = tax, SQExcl = excl, SQDisc = Home(line.Discount), SQTaxCode = line.TaxCode, SQSalesName = isLineSalesPerson ? line.SalesPerson : sales.SelectedSalesPerson, SQCost = stock ? cost : 0,
                        SQForeign = sales.IsForeign, SQCurrency = sales.CustomerCurrencyCode, SQAmountF = sales.IsForeign ? line.Amount : 0, SQExclF = sales.IsForeign ? line.Amount - line.Tax : 0, SQTaxF = sales.IsForeign ? line.Tax : 0 });
            }
            // Example: revenue 100.00 and tax 15.00 give owed 115.00. On an invoice the receivable
            // takes 115.00 on the opposite side, which balances the journal.
            journal.Add(receivable, Math.Abs(owed), (owed < 0) != credit, sales.DocumentNumber, dept);
            // The journal id from Post is stored on the document header below.
            long journalId = journal.Post();
            // A credit note's customer amounts are negative, so owed 115.00 becomes -115.00.
            decimal total = credit ? -owed : owed;

            // The header's total is stored unsigned, and its sub-total and VAT are converted to
            // home currency. It starts as neither printed nor emailed.
            db.Execute("INSERT INTO tblInvoiceDoc (strInvDocID, lngJourID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, decSubTotal, decVAT, decTotal, decDiscPerc, decDiscAmt, strNotes, strSalesName, strAddInfo, " +
                "strCurrency, bitIsForeign, decExchange, decSubTotalF, decVATF, decTotalF, strTerm, intDept, strOrdDocID, strStatusTypeCode, strCNReasonCode, strPaidBy, strDelMethodCode, decDeliveryCost, decTotalWeight, bitPrinted, bitEmailed) " +
                "VALUES (@SQDoc, @SQJournal, GETDATE(), @SQDate, @SQRequired, @SQUser, @SQCust, @SQSoldTo, @SQShipTo, @SQReference, @SQSub, @SQVAT, @SQTotal, @SQDiscPerc, @SQDisc, @SQNotes, @SQSalesName, @SQAddInfo, " +
                "@SQCurrency, @SQForeign, @SQExchange, @SQSubF, @SQVATF, @SQTotalF, @SQTerm, @SQDept, @SQOrder, @SQStatus, @SQReason, @SQPaidBy, @SQDelMethod, @SQDelCost, @SQWeight, 0, 0)",
                new { SQDoc = sales.DocumentNumber, SQJournal = journalId, SQDate = date, SQRequired = sales.Required, SQUser = sales.UserName, SQCust = sales.CustName, SQSoldTo = sales.SoldTo, SQShipTo = sales.ShipTo, SQReference = sales.Reference,
                    SQSub = Home(sales.SubTotal), SQVAT = Home(sales.VAT), SQTotal = Math.Abs(total), SQDiscPerc = sales.DiscountPercentage, SQDisc = Home(sales.DiscountAmount), SQNotes = sales.Notes, SQSalesName = sales.SelectedSalesPerson, SQAddInfo = sales.AdditionalInfo,
                    SQCurrency = string.IsNullOrEmpty(sales.CustomerCurrencyCode) ? sales.PL_HomeCurrencyCode : sales.CustomerCurrencyCode, SQForeign = sales.IsForeign, SQExchange = rate, SQSubF = sales.IsForeign ? sales.SubTotal : 0, SQVATF = sales.IsForeign ? sales.VAT : 0,
                    SQTotalF = sales.IsForeign ? sales.Total : 0, SQTerm = sales.Term, SQDept = dept == 0 ? (int?)null : dept, SQOrder = sales.ExistingSoNumber, SQStatus = sales.SelectedStatusType?.StatusTypeCode, SQReason = sales.CNReason, SQPaidBy = sales.SelectedPayment,
                    SQDelMethod = sales.SelectedDeliveryMethod, SQDelCost = sales.DeliveryCost, SQWeight = sales.TotalWeight });

            // The next transaction id is the highest so far plus one, read inside the same session
            // as the insert.
            long trans = db.Scalar<long>("SELECT ISNULL(MAX(lngCustTrID), 0) + 1 FROM tblCustTrans");
            // A missing due date, held as DateTime.MinValue, falls back to the journal date. The
            // foreign total carries the same sign as the home total.
            db.Execute("INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteSystemDate, dteJournalDate, strUserName, strInvDocID, strInvDepNumber, strOrdDocID, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitSettled, decDiscAvail, dteDueDate) " +
                "VALUES (@SQTrans, @SQCust, GETDATE(), @SQDate, @SQUser, @SQDoc, @SQReference, @SQOrder, @SQType, @SQTotal, @SQTotalF, @SQCurrency, @SQForeign, @SQExchange, 0, 0, @SQDue)",
                new { SQTrans = trans, SQCust = sales.CustName, SQDate = date, SQUser = sales.UserName, SQDoc = sales.DocumentNumber, SQReference = sales.Reference, SQOrder = sales.ExistingSoNumber,
                    SQType = credit ? (int)mEnums.PL_CustTransType.CRNOTE : (int)mEnums.PL_CustTransType.Invoice, SQTotal = total, SQTotalF = sales.IsForeign ? (credit ? -sales.Total : sales.Total) : 0,
                    SQCurrency = string.IsNullOrEmpty(sales.CustomerCurrencyCode) ? sales.PL_HomeCurrencyCode : sales.CustomerCurrencyCode, SQForeign = sales.IsForeign, SQExchange = rate, SQDue = sales.DueDate == DateTime.MinValue ? date : sales.DueDate });
            // The first movement records the whole signed total, both as its amount and as what
            // was owing at that moment.
            db.Execute("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, decAmount, intTransType, decAmtOwingAtTime, bitReversed, decAmountF, bitIsForeign) VALUES (@SQDate, @SQTrans, @SQTotal, @SQType, @SQTotal, 0, 0, @SQForeign)",
                new { SQDate = date, SQTrans = trans, SQTotal = total, SQType = (int)mEnums.PL_CustTransDTType.Invoice, SQForeign = sales.IsForeign });
            // Immediate payment happens only for a sale not on account, with a tender account, and
            // a non-zero total. A negative total becomes a refund in PayNow.
            if (!sales.IsOnAccount && !string.IsNullOrEmpty(sales.AccountNumber) && total != 0)
                PayNow(db, sales, trans, receivable, sales.AccountNumber, total, sales.SelectedPayment, dept);
            sales.ReceiptsHelper = sales.ReceiptsHelper ?? new ReceiptsHelper();
            sales.ReceiptsHelper.SourceDoc = sales.DocumentNumber;
            // The customer transaction's id is stored in CustPayID, so the caller can take a
            // receipt against this document.
            sales.ReceiptsHelper.CustPayID = trans;
            // Posting from a delivery advice clears the whole advice, whichever of its parts were
            // invoiced.
            if (!string.IsNullOrEmpty(sales.ExistingDANumber))
                db.Execute("UPDATE tblOrderDocDA SET bitCleared = 1 WHERE strOrdDADocID = @SQDA", new { SQDA = sales.ExistingDANumber });
            // Runs only after the transaction, its movement and any payment are written.
            ReceiptsService.RefreshCustomer(db, sales.CustName);
            // The counter is kept last, so a posting that throws earlier never consumes a number.
            if (credit) KeepLastId(db, "lngCNNumber", sales.NextCNNumber);
            else KeepLastId(db, "lngInvNumber", sales.NextInvoiceNumber);
        }

        /// <summary>
        /// Pays the document's customer transaction at once with a tender: the tender's account
        /// debited against the receivable (a negative amount refunds), the payment kept in
        /// tblCustPay and on the document, which is settled when nothing is left owing.
        /// </summary>
        internal static void PayNow(Db db, SalesHelperEntity sales, long trans, string receivable, string account, decimal amount, string tender, int dept)
        {
            DateTime date = sales.JournalDate ?? DateTime.Today;
            var journal = new JournalPosting(db, date, JournalPosting.ModuleCustomers, JournalPosting.EntryReceipt, sales.DocumentNumber, sales.CustName + " - " + tender);
            // A positive amount puts the tender account on the side opposite the receivable. A
            // negative amount (a refund) swaps both entries.
            journal.Add(account, Math.Abs(amount), amount < 0, sales.DocumentNumber, dept);
            journal.Add(receivable, Math.Abs(amount), amount >= 0, sales.DocumentNumber, dept);
            long journalId = journal.Post();
            // The payment id is the highest so far plus one, taken in the same session as the
            // insert.
            long pay = db.Scalar<long>("SELECT ISNULL(MAX(lngCustPayID), 0) + 1 FROM tblCustPay");
            db.Execute("INSERT INTO tblCustPay (lngCustPayID, dteSystemDate, dteJournalDate, strUserName, lngJourID, strCustName, strSource, intBankAcct, decAmount, decDeposit, bitReversed, bitReversal, strPaidBy, bitFromInvPaymt, bitPrinted) " +
                "VALUES (@SQPay, GETDATE(), @SQDate, @SQUser, @SQJournal, @SQCust, @SQDoc, @SQAccount, @SQTotal, 0, 0, 0, @SQPaidBy, 1, 0)",
                new { SQPay = pay, SQDate = date, SQUser = sales.UserName, SQJournal = journalId, SQCust = sales.CustName, SQDoc = sales.DocumentNumber, SQAccount = account, SQTotal = amount, SQPaidBy = tender });
            // The movement's amount is the negated payment, so 115.00 paid enters as -115.00
            // against the transaction it pays.
            db.Execute("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, lngCustPayID, decAmount, intTransType, decAmtOwingAtTime, bitReversed, decAmountF, bitIsForeign) VALUES (@SQDate, @SQTrans, @SQPay, @SQAmount, @SQType, @SQTotal, 0, 0, 0)",
                new { SQDate = date, SQTrans = trans, SQPay = pay, SQAmount = -amount, SQType = (int)mEnums.PL_CustTransDTType.Payment, SQTotal = amount });
            // Runs after the payment movement exists, so that payment is already counted.
            ReceiptsService.Settle(db);
        }

        /// <summary>The receivable account the customer's documents post to (its own under control accounts, else the linked one).</summary>
        internal static string Receivable(Db db, string customer)
        {
            bool controlAccounts = db.Scalar<bool>("SELECT TOP 1 ISNULL(bitAllowControlAccAR, 0) FROM tblCoOpts");
            string own = db.Scalar<string>("SELECT intGLNumberAR FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customer });
            // When control accounts are off or the customer has no own account, the linked AR
            // account is used.
            return controlAccounts && !string.IsNullOrEmpty(own) ? own : JournalPosting.LinkedAccount(db, "AR");
        }

        /// <summary>
        /// The tax of a line split over the sales accounts of its tax code's taxes (tblTaxCodeExt →
        /// tblTaxDef.intSalesAcct) by their rates; the last tax takes the rounding. A line with tax
        /// but a code with no taxes gives it to no account, which the posting refuses.
        /// </summary>
        internal static List<KeyValuePair<string, decimal>> TaxShares(Db db, string taxCode, decimal tax)
        {
            var shares = new List<KeyValuePair<string, decimal>>();
            // A line with no tax gives no shares and so no tax entries.
            if (tax == 0) return shares;
            // Ordering by tax name fixes which tax is last, so the same tax always takes the
            // rounding remainder. A null code is searched as an empty one.
            var taxes = db.Table("SELECT D.intSalesAcct, ISNULL(X.decRate, 0) AS decRate FROM tblTaxCodeExt X LEFT JOIN tblTaxDef D ON D.strTaxName = X.strTaxName WHERE X.strTaxCode = @SQCode ORDER BY X.strTaxName", new { SQCode = taxCode ?? "" });
            decimal rates = taxes.Rows.Cast<System.Data.DataRow>().Sum(r => Convert.ToDecimal(r["decRate"]));
            decimal left = tax;
            for (int i = 0; i < taxes.Rows.Count; i++)
            {
                // Each tax takes its rate's share of the line tax, and the last takes what is
                // left. Tax 10.00 at rates 15 and 5 gives 7.50 and 2.50. Tax 1.00 at three equal
                // rates gives 0.33, 0.33 and 0.34. When all rates are 0, the last tax takes
                // everything.
                decimal part = i == taxes.Rows.Count - 1 ? left : rates == 0 ? 0 : Math.Round(tax * Convert.ToDecimal(taxes.Rows[i]["decRate"]) / rates, 2);
                left -= part;
                shares.Add(new KeyValuePair<string, decimal>(Convert.ToString(taxes.Rows[i]["intSalesAcct"]), part));
            }
            // A code with no taxes still returns the full tax, as one share with an empty account.
            if (shares.Count == 0) shares.Add(new KeyValuePair<string, decimal>("", tax));
            return shares;
        }
    }
}
