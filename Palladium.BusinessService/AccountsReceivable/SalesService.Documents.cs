/*
 * Serves the sales screens' reads and small writes on orders and quotes (tblOrderDoc), invoices
 * (tblInvoiceDoc), delivery advices, pick tickets, revisions, parcels, customer transactions and
 * delivery methods. Most methods are a single statement through the ServiceBase helpers Query,
 * Single, Scalar, Values and Execute. Those that change several rows open a db with Open(true) and
 * call Commit after the last statement. Methods that serve both kinds of document pick the table
 * and key column by IsOrder(transactionType), and document line reads go through LinesWithCost, so
 * each line comes back with the cost its gross profit is worked on. Revisions of both kinds are
 * kept in tblInvoiceDocREV and tblInvoiceDocREVDT under the document number.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.BusinessService.Warehouse;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>The sales documents as the screens load, navigate, revise, print and convert them.</summary>
    public partial class SalesService
    {
        /// <summary>
        /// These are column=property pairs for columns whose names differ from the entity's.
        /// OrderMap also serves GetUserData, where invoices alias strInvDocID as strOrdDocID.
        /// </summary>
        private const string OrderMap = "strOrdDocID=DocumentNumber,strCurrency=CurrencyCode,decDiscPerc=DiscountPercentage,decDiscAmtF=DiscountAmountForeign";
        private const string InvoiceMap = "strCurrency=Currency,decExchange=Exchange";

        /// <summary>The lines with the cost gross profit is worked on (last purchase price when gpCalcLPP is 1, else the average at the line's location when gpCalcInvLevel is 1, else over the company).</summary>
        private List<T> LinesWithCost<T>(string sql, object parameters, int gpCalcInvLevel, int gpCalcLPP, Func<T, string> part, Func<T, string> location, Action<T, decimal> setCost) where T : new()
        {
            // One db serves the line query and every cost lookup, so a document with n lines takes
            // n + 1 statements.
            using (var db = Open())
            {
                var lines = db.Query<T>(sql, parameters);
                foreach (var line in lines)
                {
                    // With gpCalcLPP 1 the cost is the item's decLastPPUnit. Otherwise it is total
                    // value over total on hand from tblInvExt, over every location when
                    // gpCalcInvLevel is 0 and only the line's location for any other value.
                    // Example: 10 on hand worth 250 gives 25. Nothing on hand, no row or a NULL
                    // price gives 0.
                    decimal cost = gpCalcLPP == 1
                        ? db.Scalar<decimal?>("SELECT decLastPPUnit FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = part(line) }) ?? 0m
                        : db.Scalar<decimal?>("SELECT CASE WHEN SUM(decOnHand) = 0 THEN 0 ELSE SUM(decValue) / SUM(decOnHand) END FROM tblInvExt WHERE strPartNumber = @SQPart AND (@SQByLoc = 0 OR strLocName = @SQLoc)",
                            new { SQPart = part(line), SQByLoc = gpCalcInvLevel, SQLoc = location(line) ?? "" }) ?? 0m;
                    // The caller's delegate decides where the cost goes; both line kinds in this
                    // file use GPCalc.
                    setCost(line, cost);
                }
                return lines;
            }
        }

        /// <summary>
        /// GetOrderDoc and GetOrderDocQ differ only in the intDocType they accept, 1 and 2.
        /// GetOrderDocData accepts any type.
        /// </summary>
        public OrderDocEntity GetOrderDoc(string docNumber) => Single<OrderDocEntity>("SELECT * FROM tblOrderDoc WHERE strOrdDocID = @SQDoc AND intDocType = 1", new { SQDoc = docNumber }, OrderMap);

        public OrderDocEntity GetOrderDocQ(string docNumber) => Single<OrderDocEntity>("SELECT * FROM tblOrderDoc WHERE strOrdDocID = @SQDoc AND intDocType = 2", new { SQDoc = docNumber }, OrderMap);

        public OrderDocEntity GetOrderDocData(string docNumber) => Single<OrderDocEntity>("SELECT * FROM tblOrderDoc WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumber }, OrderMap);

        public OrderDocEntity GetOrderDocument(string existingSOSQNumber) => GetOrderDocData(existingSOSQNumber);

        /// <summary>The user and date of the document (an invoice, else an order).</summary>
        public OrderDocEntity GetUserData(ARSalesType transactionType, string docNumber)
        {
            // Invoices alias strInvDocID as strOrdDocID, so both branches fill the same entity
            // through OrderMap.
            return Single<OrderDocEntity>(IsOrder(transactionType) ? "SELECT strOrdDocID, strUserName, dteJournalDate, dteSystemDate FROM tblOrderDoc WHERE strOrdDocID = @SQDoc" : "SELECT strInvDocID AS strOrdDocID, strUserName, dteJournalDate, dteSystemDate FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc",
                new { SQDoc = docNumber }, OrderMap);
        }

        public InvoiceDocEntity GetInvoiceDoc(string docNumber) => Single<InvoiceDocEntity>("SELECT * FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber }, InvoiceMap);

        public InvoiceDocEntity GetInvDocJournalData(string documentId) => Single<InvoiceDocEntity>("SELECT strInvDocID, lngJourID, dteJournalDate, strCustName, decTotal FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", new { SQDoc = documentId }, InvoiceMap);

        public bool GetInvoiceDocForeign(string docNumber) => Scalar<bool>("SELECT ISNULL(bitIsForeign, 0) FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber });

        /// <summary>
        /// A NULL total reads as 0.
        /// </summary>
        public decimal GetInvoiceAmountForDocument(string documentId) => Scalar<decimal>("SELECT ISNULL(decTotal, 0) FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", new { SQDoc = documentId });

        public IEnumerable<OrderDocDTEntity> GetOrderDocDT(string docNumber, int gpCalcInvLevel, int gpCalcLPP, string location)
        {
            // A line with no Location of its own is costed at the location passed in. If that is
            // null too, LinesWithCost sends an empty string, which matters only when costing by
            // location.
            return LinesWithCost<OrderDocDTEntity>("SELECT * FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc ORDER BY intLineNo", new { SQDoc = docNumber }, gpCalcInvLevel, gpCalcLPP, l => l.PartNumber, l => l.Location ?? location, (l, c) => l.GPCalc = c);
        }

        public IEnumerable<OrderDocDTEntity> GetOrderDocDTData(string docNumber, int gpCalcInvLevel, int gpCalcLPP, string defaultLocation) => GetOrderDocDT(docNumber, gpCalcInvLevel, gpCalcLPP, defaultLocation);

        /// <summary>The order's lines still to deliver (those of the comma list of line numbers, when given).</summary>
        public IEnumerable<OrderDocDTEntity> GetOrderDocDTForLoadDoc(string existingSOSQNumber, string LineNosCommaSeparated, int gpCalcInvLevel, int gpCalcLPP, string defaultInvLocation)
        {
            var lines = GetOrderDocDT(existingSOSQNumber, gpCalcInvLevel, gpCalcLPP, defaultInvLocation);
            var wanted = Csv(LineNosCommaSeparated);
            return wanted.Length == 0 ? lines : lines.Where(l => wanted.Contains(l.LineNo.ToString())).ToList();
        }

        public IEnumerable<OrderDocDTEntity> GetOrderDocDTForLoadDocConversion(string existingSOSQNumber, GPCalcInvLevelEnum gpCalcInvLevel, GPCalcLPPEnum gpCalcLPP)
        {
            // Costs are worked out with no fallback location, and lines whose QtyRemaining is 0
            // are dropped.
            return GetOrderDocDT(existingSOSQNumber, (int)gpCalcInvLevel, (int)gpCalcLPP, null).Where(l => l.QtyRemaining != 0).ToList();
        }

        public OrderDocDTEntity GetRemainingQtyForOrderDoc(string docNumber, int lineNumber)
        {
            // Only the line's identity and quantity columns are read, enough to check what is left
            // to deliver.
            return Single<OrderDocDTEntity>("SELECT strOrdDocID, intLineNo, strPartNumber, decQty, decQtyRemaining, decStockQtyRemain FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc AND intLineNo = @SQLine", new { SQDoc = docNumber, SQLine = lineNumber });
        }

        public IEnumerable<InvoiceDocDTEntity> GetInvoiceDocDT(string docNumber, int gpCalcInvLevel, int gpCalcLPP, bool IsInvoiceCredit, string defaultInvLocation)
        {
            // SQCredit false switches the filter off. True returns only the lines with bitDelCost
            // = 1.
            return LinesWithCost<InvoiceDocDTEntity>("SELECT * FROM tblInvoiceDocDT WHERE strInvDocID = @SQDoc AND (@SQCredit = 0 OR bitDelCost = 1) ORDER BY intLineNo", new { SQDoc = docNumber, SQCredit = IsInvoiceCredit }, gpCalcInvLevel, gpCalcLPP, l => l.PartNumber, l => l.Location ?? defaultInvLocation, (l, c) => l.GPCalc = c);
        }

        /// <summary>The items an invoice's credit notes have already credited, per item.</summary>
        public IEnumerable<InvoiceDocDtCreditNote> GetInvoiceDoctDtForCreditNote(string creditNoteId, string custName)
        {
            // The given number is matched against the invoices' strOrdDocID. Amounts are summed
            // per part over all of the customer's invoices found this way, and IsForeign is 1 when
            // any of them is foreign.
            return Query<InvoiceDocDtCreditNote>("SELECT D.strPartNumber AS PartNumber, SUM(D.decLineTotInc) AS Amount, SUM(ISNULL(D.decTotIncTaxF, 0)) AS AmountF, MAX(CAST(ISNULL(H.bitIsForeign, 0) AS int)) AS IsForeign FROM tblInvoiceDocDT D JOIN tblInvoiceDoc H ON H.strInvDocID = D.strInvDocID " +
                "WHERE H.strOrdDocID = @SQDoc AND H.strCustName = @SQCust GROUP BY D.strPartNumber", new { SQDoc = creditNoteId, SQCust = custName });
        }

        public IEnumerable<InvoiceDocDimensionsEntity> GetDimensionList(string docNumber)
        {
            // NULL visibility and editing flags read as false. Rows come back in line, dimension
            // line and column order.
            return Query<InvoiceDocDimensionsEntity>("SELECT strInvDocID AS InvDocID, intDocLineNo AS DocLineNo, intDimLineNo AS DimLineNo, intDimColNo AS DimColNo, decValue AS Value, strDimColHeading AS DimColHeading, ISNULL(bitVisible, 0) AS IsVisible, ISNULL(bitAllowEditing, 0) AS IsAllowEditing " +
                "FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQDoc ORDER BY intDocLineNo, intDimLineNo, intDimColNo", new { SQDoc = docNumber });
        }

        public IEnumerable<InvoiceOrderDocDTSerialEntity> GetInvoiceDocDTSerialData(string docNumber, int lineNumber)
        {
            // The bin id is returned as text to fit the entity's BinID.
            return Query<InvoiceOrderDocDTSerialEntity>("SELECT S.strSerialNumber AS SerialNumber, S.intSerialLotType AS SerialLotType, S.decQty AS Qty, CAST(S.lngBinId AS nvarchar(20)) AS BinID FROM tblInvoiceDocDTSerial S WHERE S.strInvDocID = @SQDoc AND S.intLineNo = @SQLine ORDER BY S.strSerialNumber",
                new { SQDoc = docNumber, SQLine = lineNumber });
        }

        public IEnumerable<InvoiceOrderDocDTSerialEntity> GetInvoiceDocDTSerialDataForAdjust(string docNumber, int lineNumber) => GetInvoiceDocDTSerialData(docNumber, lineNumber);

        /// <summary>
        /// Returns only the first serial in serial-number order, or the default when the line has
        /// none.
        /// </summary>
        public InvoiceOrderDocDTSerialEntity GetOrderDocDTSerialData(string docNumber, int lineNumber) => GetOrderDocDTSerialForMulSOSQConversion(docNumber, lineNumber).FirstOrDefault();

        public IEnumerable<InvoiceOrderDocDTSerialEntity> GetOrderDocDTSerialForMulSOSQConversion(string docNumber, int lineNumber)
        {
            return Query<InvoiceOrderDocDTSerialEntity>("SELECT strSerialNumber AS SerialNumber, intSerialLotType AS SerialLotType FROM tblOrderDocDTSerial WHERE strOrdDocID = @SQDoc AND intLineNo = @SQLine ORDER BY strSerialNumber", new { SQDoc = docNumber, SQLine = lineNumber });
        }

        public IEnumerable<OrderDocDTSerialEntity> GetOrderDocDTSerialDataForLoadDocConversion(string documentNumber, int docLineNumber)
        {
            // A docLineNumber of 0 returns the serials of every line of the order.
            return Query<OrderDocDTSerialEntity>("SELECT strSerialNumber AS SerialNumber, intSerialLotType AS SerialLotType, intLineNo AS [LineNo] FROM tblOrderDocDTSerial WHERE strOrdDocID = @SQDoc AND (@SQLine = 0 OR intLineNo = @SQLine) ORDER BY intLineNo, strSerialNumber",
                new { SQDoc = documentNumber, SQLine = docLineNumber });
        }

        public IEnumerable<OrderDocDTSerialEntity> GetOrderDocDTForConversion(string documentNumber, int docLineNumber) => GetOrderDocDTSerialDataForLoadDocConversion(documentNumber, docLineNumber);

        /// <summary>The next (or previous) document number of the kind, of the customer or of all.</summary>
        public string NavigateDocumentNumberByCustomer(ARSalesType transactionType, string customerName, string documentId, bool isPrevious, bool isARReturnIcon)
        {
            bool order = IsOrder(transactionType);
            // The table and key column are chosen in code, and the SQL below is assembled from
            // them.
            string table = order ? "tblOrderDoc" : "tblInvoiceDoc", key = order ? "strOrdDocID" : "strInvDocID";
            // Orders are narrowed further to the intDocType that OrderDocType gives for the
            // transaction type. Invoices have no such filter.
            string kind = order ? " AND intDocType = " + OrderDocType(transactionType) : "";
            // An empty documentId starts from the first document, or from the last when going
            // back. When there is no document further in that direction, the given documentId is
            // returned, so the screen stays where it is.
            return Scalar<string>("SELECT TOP 1 " + key + " FROM " + table + " WHERE (@SQCust = '' OR strCustName = @SQCust)" + kind + " AND (@SQDoc = '' OR " + key + (isPrevious ? " < " : " > ") + "@SQDoc) ORDER BY " + key + (isPrevious ? " DESC" : ""),
                new { SQCust = customerName ?? "", SQDoc = documentId ?? "" }) ?? documentId;
        }

        /// <summary>
        /// An empty customer switches off the customer filter, so every document of the kind is
        /// stepped through.
        /// </summary>
        public string NavigateDocumentNumberByNumber(ARSalesType transactionType, string documentId, bool isPrevious, bool isARReturnIcon) => NavigateDocumentNumberByCustomer(transactionType, "", documentId, isPrevious, isARReturnIcon);

        /// <summary>The documents of the customer that carry the reference (other than the one given).</summary>
        public IEnumerable<string> GetDocumentsForReference(string documentNumber, string referenceNumber, string customerName)
        {
            // UNION returns a number found in both tables only once.
            return Values<string>("SELECT strInvDocID FROM tblInvoiceDoc WHERE strReference = @SQRef AND strCustName = @SQCust AND strInvDocID <> @SQDoc UNION SELECT strOrdDocID FROM tblOrderDoc WHERE strReference = @SQRef AND strCustName = @SQCust AND strOrdDocID <> @SQDoc",
                new { SQRef = referenceNumber, SQCust = customerName, SQDoc = documentNumber ?? "" });
        }

        public IEnumerable<string> GetDocumentsUsingReference(ARSalesType transactionType, string referenceNumber, string customerName) => GetDocumentsForReference("", referenceNumber, customerName);

        /// <summary>Puts the document's sales person on its lines (or the lines' own on the document when the lines carry them).</summary>
        public InvoiceDocEntity UpdateSalesPersonToLines(bool isSPLine, InvoiceDocEntity invoiceDocData, bool isInvoice)
        {
            string table = isInvoice ? "tblInvoiceDocDT" : "tblOrderDocDT", key = isInvoice ? "strInvDocID" : "strOrdDocID";
            // With isSPLine set nothing is written and the entity is returned as given. Otherwise
            // every line of the document takes the header's SalesName, keyed by InvDocID for
            // orders as well.
            if (!isSPLine)
                Execute("UPDATE " + table + " SET strSalesName = @SQName WHERE " + key + " = @SQDoc", new { SQName = invoiceDocData.SalesName, SQDoc = invoiceDocData.InvDocID });
            return invoiceDocData;
        }

        /// <summary>
        /// The number can match either document column. Convert.ToString turns a NULL or absent
        /// date into an empty string.
        /// </summary>
        public string GetFirstInstallmentDate(string docNumber) => Convert.ToString(Scalar<DateTime?>("SELECT dteDueDate FROM tblCustTrans WHERE strInvDocID = @SQDoc OR strOrdDocID = @SQDoc", new { SQDoc = docNumber }));

        public int GetCustomerTransactionCount(string orderDocId) => Scalar<int>("SELECT COUNT(*) FROM tblCustTrans WHERE strOrdDocID = @SQDoc", new { SQDoc = orderDocId });

        /// <summary>
        /// ISNULL makes the result 0 when the order has no customer transaction.
        /// </summary>
        public long GetCustomerCreditRequestTranId(string orderDocId) => Scalar<long>("SELECT ISNULL(MAX(lngCustTrID), 0) FROM tblCustTrans WHERE strOrdDocID = @SQDoc", new { SQDoc = orderDocId });

        public long GetCustomerCreditNoteTranId(string invoiceDocId) => Scalar<long>("SELECT ISNULL(MAX(lngCustTrID), 0) FROM tblCustTrans WHERE strInvDocID = @SQDoc", new { SQDoc = invoiceDocId });

        /// <summary>
        /// Only live payments are counted: rows linked to a payment (lngCustPayID set) that aren't
        /// reversed.
        /// </summary>
        public int GetReceiptCount(long custTranId) => Scalar<int>("SELECT COUNT(*) FROM tblCustTransDT WHERE lngCustTrID = @SQTrans AND lngCustPayID IS NOT NULL AND ISNULL(bitReversed, 0) = 0", new { SQTrans = custTranId });

        public CustTransDTEntity GetReceiptAmount(long custTranId)
        {
            // The sums are negated, so a payment row of -50 counts as 50. With no rows, both sums
            // are 0.
            return Single<CustTransDTEntity>("SELECT @SQTrans AS CustTrID, ISNULL(SUM(-decAmount), 0) AS Amount, ISNULL(SUM(-ISNULL(decAmountF, 0)), 0) AS AmountF FROM tblCustTransDT WHERE lngCustTrID = @SQTrans AND lngCustPayID IS NOT NULL AND ISNULL(bitReversed, 0) = 0", new { SQTrans = custTranId });
        }

        /// <summary>What the customer has paid on the order so far.</summary>
        public decimal GetCustTransTotalRecAmount(string orderDocID)
        {
            // The sum covers every customer transaction of the order. RemoveSalesDocument refuses
            // while this is not 0.
            return Scalar<decimal>("SELECT ISNULL(SUM(-D.decAmount), 0) FROM tblCustTransDT D JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE T.strOrdDocID = @SQDoc AND D.lngCustPayID IS NOT NULL AND ISNULL(D.bitReversed, 0) = 0", new { SQDoc = orderDocID });
        }

        /// <summary>Applies a credit note to the credit request it came from: the request's balance is paid off by the note.</summary>
        public string UpdateCustTranDetailTable(UpdateCustTranDTEntity updateCustTranDTEntity)
        {
            var e = updateCustTranDTEntity;
            using (var db = Open(true))
            {
                // The request's transaction gets a payment row of minus the note's amount, which
                // is also written as decAmtOwingAtTime. Settle runs on the same db before Commit,
                // so the new row and Settle's work are committed together.
                db.Execute("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, decAmount, intTransType, decAmtOwingAtTime, bitReversed, decAmountF, bitIsForeign) VALUES (GETDATE(), @SQTrans, @SQAmount, @SQType, @SQAmount, 0, 0, 0)",
                    new { SQTrans = e.CRCustTrID, SQAmount = -e.CreditReuestCreditNoteAmount, SQType = (int)mEnums.PL_CustTransDTType.Payment });
                ReceiptsService.Settle(db);
                db.Commit();
            }
            return Success;
        }

        public string UpdateCustTranDtTableForApplyToCreditNote(UpdateCustTranDTEntity updateCustTranDTEntity)
        {
            var e = updateCustTranDTEntity;
            using (var db = Open(true))
            {
                // This mirrors UpdateCustTranDetailTable: the note's own transaction gets the
                // amount as a positive payment, then Settle runs on the same db before Commit.
                db.Execute("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, decAmount, intTransType, decAmtOwingAtTime, bitReversed, decAmountF, bitIsForeign) VALUES (GETDATE(), @SQTrans, @SQAmount, @SQType, @SQAmount, 0, 0, 0)",
                    new { SQTrans = e.CNCustTrID, SQAmount = e.CreditReuestCreditNoteAmount, SQType = (int)mEnums.PL_CustTransDTType.Payment });
                ReceiptsService.Settle(db);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Links the credit note's customer transaction to the credit request it settles.</summary>
        public string UpdateCustTranTableForApplyToCreditNote(UpdateCustTranDTEntity updateCustTranDTEntity)
        {
            // After this, the note's transaction counts among the request's in reads keyed by
            // strOrdDocID, such as GetCustTransTotalRecAmount and GetCustomerTransactionCount.
            Execute("UPDATE tblCustTrans SET strOrdDocID = @SQRequest WHERE lngCustTrID = @SQTrans", new { SQRequest = updateCustTranDTEntity.CreditRequestDocId, SQTrans = updateCustTranDTEntity.CNCustTrID });
            return Success;
        }

        public IEnumerable<JournalIdEntity> GetJournalId(string docNumber, int salesDocType)
        {
            // InvoiceDocCount is the number of invoice rows with the number, as text. A number
            // with no invoice gives an empty list.
            return Query<JournalIdEntity>("SELECT lngJourID AS JournalId, CAST((SELECT COUNT(*) FROM tblInvoiceDoc X WHERE X.strInvDocID = @SQDoc) AS nvarchar(10)) AS InvoiceDocCount FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber });
        }

        /// <summary>The profit centers the journal's lines are allocated to.</summary>
        public IEnumerable<string> GetJournalCenterData(long journalId, bool isCurrentYearAdjust)
        {
            // isCurrentYearAdjust chooses tblCenterTrans, otherwise tblCenterTransLY.
            // RemoveCenterAllocation below makes the same choice, so the two read and clear the
            // same table.
            return Values<string>("SELECT DISTINCT CAST(uidCenterID AS nvarchar(50)) FROM " + (isCurrentYearAdjust ? "tblCenterTrans" : "tblCenterTransLY") + " WHERE lngJourID = @SQJournal", new { SQJournal = journalId });
        }

        public string RemoveCenterAllocation(long journalId, bool isCurrentYearAdjust)
        {
            Execute("DELETE FROM " + (isCurrentYearAdjust ? "tblCenterTrans" : "tblCenterTransLY") + " WHERE lngJourID = @SQJournal", new { SQJournal = journalId });
            return Success;
        }

        public IEnumerable<string> GetInvoiceDocRevisionNumber(string documentId, int module)
        {
            // Revision numbers come back as text, oldest first, for the one module.
            return Values<string>("SELECT CAST(intRevisionNumber AS nvarchar(10)) FROM tblInvoiceDocREV WHERE strInvDocID = @SQDoc AND intModule = @SQModule ORDER BY intRevisionNumber", new { SQDoc = documentId, SQModule = module });
        }

        public IEnumerable<string> GetRevisionNumber(string docNumber, int moduleNumber, bool isRevAdjust, ARSalesType transactionType) => GetInvoiceDocRevisionNumber(docNumber, moduleNumber);

        /// <summary>The document's latest revision number ("0" when it has none).</summary>
        public string GetRevisionNumber(string documentId, int module) => Convert.ToString(CheckRevisionNumber(documentId, module));

        /// <summary>
        /// Only the document number is matched. A document with no revision gives 0.
        /// </summary>
        public int CheckRevisionNumber(string documentId, int transactionType) => Scalar<int>("SELECT ISNULL(MAX(intRevisionNumber), 0) FROM tblInvoiceDocREV WHERE strInvDocID = @SQDoc", new { SQDoc = documentId });

        public int GetCountInvoiceDocREV(string docNumber, int? revisionNumber = null)
        {
            // A null revisionNumber counts all of the document's revisions. A number counts only
            // rows with that revision.
            return Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDocREV WHERE strInvDocID = @SQDoc AND (@SQRev IS NULL OR intRevisionNumber = @SQRev)", new { SQDoc = docNumber, SQRev = revisionNumber });
        }

        /// <summary>Keeps the document as it stands now as its next revision (header and lines).</summary>
        public string InsertToInvoiceREVAndInvoiceREVDT(string docNumber, int transactionType)
        {
            bool order = IsOrder((ARSalesType)transactionType);
            using (var db = Open(true))
            {
                // Revisions count up from 1 per document: with revisions 1 and 2 kept, this writes
                // 3. The number is read on the same db just before the inserts.
                int revision = db.Scalar<int>("SELECT ISNULL(MAX(intRevisionNumber), 0) + 1 FROM tblInvoiceDocREV WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber });
                // SQModule stores the transaction type as the revision's intModule.
                var p = new { SQDoc = docNumber, SQRev = revision, SQModule = transactionType };
                if (order)
                {
                    // The header and lines are copied inside the database by INSERT … SELECT. A
                    // document number with no row copies nothing and still commits.
                    db.Execute("INSERT INTO tblInvoiceDocREV (strInvDocID, intRevisionNumber, intModule, dteSystemDate, strUserName, strCustName, strCurrency, decExchange, strTerm, decSubTotal, decVAT, decTotal, dteJournalDate, dteRequired, strSoldTo, strShipTo, strReference, strNotes, strSalesName, strAddInfo, bitIsForeign, intDept, decDiscPerc, decDiscAmt) " +
                        "SELECT strOrdDocID, @SQRev, @SQModule, GETDATE(), strUserName, strCustName, strCurrency, decExchange, strTerm, decSubTotal, decVAT, decTotal, dteJournalDate, dteRequired, strSoldTo, strShipTo, strReference, strNotes, strSalesName, strAddInfo, bitIsForeign, intDept, decDiscPerc, decDiscAmt FROM tblOrderDoc WHERE strOrdDocID = @SQDoc", p);
                    // Each copied line's lngEntID holds the revision number, which
                    // GetRevisionDTData reads back as RevisionNumber. Order lines also keep
                    // decQtyRemaining and decLineDiscPerc, which the invoice branch doesn't copy.
                    db.Execute("INSERT INTO tblInvoiceDocREVDT (strInvDocID, intLineNo, lngEntID, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, decPriceEaInc, decLineTotExc, decLineTaxAmt, decLineTotInc, strTaxCode, decLineDiscPerc, decLineDiscAmt, decStockQty, strSalesName) " +
                        "SELECT strOrdDocID, intLineNo, @SQRev, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, decPriceEaInc, decLineTotExc, decLineTaxAmt, decLineTotInc, strTaxCode, decLineDiscPerc, decLineDiscAmt, decStockQty, strSalesName FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc", p);
                }
                else
                {
                    db.Execute("INSERT INTO tblInvoiceDocREV (strInvDocID, intRevisionNumber, intModule, dteSystemDate, strUserName, strCustName, strCurrency, decExchange, strTerm, decSubTotal, decVAT, decTotal, dteJournalDate, dteRequired, strSoldTo, strShipTo, strReference, strNotes, strSalesName, strAddInfo, bitIsForeign, intDept, decDiscPerc, decDiscAmt) " +
                        "SELECT strInvDocID, @SQRev, @SQModule, GETDATE(), strUserName, strCustName, strCurrency, decExchange, strTerm, decSubTotal, decVAT, decTotal, dteJournalDate, dteRequired, strSoldTo, strShipTo, strReference, strNotes, strSalesName, strAddInfo, bitIsForeign, intDept, decDiscPerc, decDiscAmt FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", p);
                    db.Execute("INSERT INTO tblInvoiceDocREVDT (strInvDocID, intLineNo, lngEntID, strPartNumber, strLocation, strPartDesc, decQty, strUnit, intType, decPriceEaInc, decLineTotExc, decLineTaxAmt, decLineTotInc, strTaxCode, decLineDiscAmt, decStockQty, strSalesName) " +
                        "SELECT strInvDocID, intLineNo, @SQRev, strPartNumber, strLocation, strPartDesc, decQty, strUnit, intType, decPriceEaInc, decLineTotExc, decLineTaxAmt, decLineTotInc, strTaxCode, decLineDiscAmt, decStockQty, strSalesName FROM tblInvoiceDocDT WHERE strInvDocID = @SQDoc", p);
                }
                db.Commit();
            }
            return Success;
        }

        public IEnumerable<InvoiceDocREVEntity> GetRevisionData(string docNumber, string modules, bool isBPToolMode, string userName)
        {
            // The customer description is joined in. A revision whose customer has no row still
            // comes back, with CustDesc null.
            return Query<InvoiceDocREVEntity>("SELECT R.*, C.strCustDesc AS CustDesc, R.intRevisionNumber AS RevisionNumber FROM tblInvoiceDocREV R LEFT JOIN tblCustomers C ON C.strCustName = R.strCustName WHERE R.strInvDocID = @SQDoc ORDER BY R.intRevisionNumber", new { SQDoc = docNumber });
        }

        public IEnumerable<InvoiceDocREVDTEntity> GetRevisionDTData(string docNumber, string modules, bool isSales)
        {
            // Lines of every revision are returned together, ordered by revision and then by line.
            return Query<InvoiceDocREVDTEntity>("SELECT strInvDocID AS InvDocID, lngEntID AS RevisionNumber, lngEntID AS EntID, intLineNo AS [LineNo], strPartNumber AS PartNumber, strLocation AS Location, strPartDesc AS PartDesc, strUnit AS Unit, decQty AS Qty, decPriceEaInc AS Price, decLineDiscAmt AS Discount, strTaxCode AS TaxCode, decLineTaxAmt AS TaxAmount, decLineTotInc AS LineTotInc " +
                "FROM tblInvoiceDocREVDT WHERE strInvDocID = @SQDoc ORDER BY lngEntID, intLineNo", new { SQDoc = docNumber });
        }

        public bool IsUgandaCreditRequestApproved(string crDocumentNo) => Scalar<int>("SELECT COUNT(*) FROM tblOrderDoc WHERE strOrdDocID = @SQDoc AND intDocType = 3 AND ISNULL(bitCleared, 0) = 1", new { SQDoc = crDocumentNo }) > 0;

        public IEnumerable<PickTicketsEntity> GetPickTicketsData(string documentId)
        {
            // NULL picked and cleared flags read as false.
            return Query<PickTicketsEntity>("SELECT strPkTkDocID AS PkTkDocID, dteJournalDate AS JournalDate, strOrdDocID AS OrdDocID, dteRequired AS Required, strCustName AS CustName, strReference AS Reference, ISNULL(bitPicked, 0) AS IsPicked, ISNULL(bitCleared, 0) AS IsCleared, strUserName AS UserName, dteSystemDate AS SystemDate " +
                "FROM tblPickTickets WHERE strOrdDocID = @SQDoc ORDER BY strPkTkDocID", new { SQDoc = documentId });
        }

        public IEnumerable<PickTicketsDTEntity> GetPickTicketsDTData(string existingSONumber)
        {
            // Lines of all the order's tickets are returned, ticket by ticket.
            return Query<PickTicketsDTEntity>("SELECT D.strPkTkDocID AS PkTkDocID, D.intLineNo AS [LineNo], D.strPartNumber AS PartNumber, D.strLocation AS Location, D.decQty AS Quantity, D.decQtyPicked AS QuantityPicked, D.strUnit AS Unit, D.strBinLoc AS Bin FROM tblPickTicketsDT D JOIN tblPickTickets P ON P.strPkTkDocID = D.strPkTkDocID " +
                "WHERE P.strOrdDocID = @SQDoc ORDER BY D.strPkTkDocID, D.intLineNo", new { SQDoc = existingSONumber });
        }

        public IEnumerable<PickTicketsDTEntity> GetPickTicketDTData(string existingSONumber, bool isDA) => GetPickTicketsDTData(existingSONumber);

        /// <summary>What has been picked and not yet invoiced on the order.</summary>
        public IEnumerable<PickTicketsDTEntity> GetPickedItemsForDocConversion(string existingSONumber)
        {
            // Only tickets that are picked and not cleared count. Once UpdatePickTickets clears an
            // order's tickets, their lines leave this list.
            return Query<PickTicketsDTEntity>("SELECT D.strPkTkDocID AS PkTkDocID, D.intLineNo AS [LineNo], D.strPartNumber AS PartNumber, D.strLocation AS Location, D.decQtyPicked AS QuantityPicked, D.decQty AS Quantity, D.strUnit AS Unit, D.strBinLoc AS Bin FROM tblPickTicketsDT D JOIN tblPickTickets P ON P.strPkTkDocID = D.strPkTkDocID " +
                "WHERE P.strOrdDocID = @SQDoc AND ISNULL(P.bitPicked, 0) = 1 AND ISNULL(P.bitCleared, 0) = 0 ORDER BY D.intLineNo", new { SQDoc = existingSONumber });
        }

        public IEnumerable<PickTicketsDTEntity> GetPickedDataForMulSOSQDoc(string docNumber) => GetPickedItemsForDocConversion(docNumber);

        public IEnumerable<PickTicketsDTSerialEntity> GetPickTicketsDTSerialForDocConversion(string docNumber, string partNumber, string location, string lineNo)
        {
            // lineNo is compared as text with the line number. A null or empty lineNo returns the
            // serials of every line of every ticket on the order.
            return Query<PickTicketsDTSerialEntity>("SELECT S.strSerialNumber AS SerialNumber, S.intSerialLotType AS SerialLotType, S.decQty AS Quantity, S.strUnit AS Unit, ISNULL(S.bitExpiryDate, 0) AS IsExpiryDate, S.dteExpiryDate AS ExpiryDate, CAST(S.lngBinID AS nvarchar(20)) AS BinId, S.intLineNo AS [LineNo] " +
                "FROM tblPickTicketsDTSerial S JOIN tblPickTickets P ON P.strPkTkDocID = S.strPkTkDocID WHERE P.strOrdDocID = @SQDoc AND (@SQLine = '' OR CAST(S.intLineNo AS nvarchar(10)) = @SQLine)", new { SQDoc = docNumber, SQLine = lineNo ?? "" });
        }

        /// <summary>The bins the pick ticket line took its serial numbers from.</summary>
        public IEnumerable<SerialNumberEntity> PrepareBinForAdjustStockPick(string PkTkDocID, int lineNo, string location)
        {
            // The serial rows hold no location, so the value passed in is copied into each result.
            return Query<SerialNumberEntity>("SELECT strSerialNumber AS SerialNumber, decQty AS Quantity, CAST(lngBinID AS nvarchar(20)) AS BinId, intLineNo AS LineNumber, @SQLoc AS Location, strUnit AS Unit FROM tblPickTicketsDTSerial WHERE strPkTkDocID = @SQDoc AND intLineNo = @SQLine",
                new { SQDoc = PkTkDocID, SQLine = lineNo, SQLoc = location });
        }

        public string UpdatePickTickets(string orderDocId)
        {
            // Every ticket of the order is cleared at once.
            Execute("UPDATE tblPickTickets SET bitCleared = 1 WHERE strOrdDocID = @SQDoc", new { SQDoc = orderDocId });
            return Success;
        }

        /// <summary>Per item, what the order asks for against what its pick tickets picked.</summary>
        public IEnumerable<WHOrdersEntity> GetWHCompareData(string documentId)
        {
            // Quantities on the document are summed per part and cast to int, which drops any
            // fraction: 2.5 becomes 2. The picked quantity sums over all the order's tickets and
            // is 0 when there are none.
            return Query<WHOrdersEntity>("SELECT D.strPartNumber AS PartNumber, CAST(SUM(D.decQty) AS int) AS QuantityOnDocument, ISNULL((SELECT SUM(T.decQtyPicked) FROM tblPickTicketsDT T JOIN tblPickTickets P ON P.strPkTkDocID = T.strPkTkDocID WHERE P.strOrdDocID = @SQDoc AND T.strPartNumber = D.strPartNumber), 0) AS TatalQuantity " +
                "FROM tblOrderDocDT D WHERE D.strOrdDocID = @SQDoc GROUP BY D.strPartNumber", new { SQDoc = documentId });
        }

        /// <summary>A list of delivery advices such as 'DA1','DA2' as one parameter a number, as 001 frmSales binds them.</summary>
        private static Dictionary<string, object> DANumbers(string docNumber) =>
            docNumber.Replace("'", "").Split(',').Select((d, i) => new { d, i }).ToDictionary(x => "SQDoc" + x.i, x => (object)x.d.Trim());

        /// <summary>The header of the advice, or of the first found of a list of them.</summary>
        public OrderDocDAEntity GetOrderDocDA(string docNumber)
        {
            var numbers = DANumbers(docNumber);
            // Several advice numbers are matched through the IN list from DANumbers, and Single
            // keeps one header. The map renames the discount and exchange columns.
            return Single<OrderDocDAEntity>("SELECT * FROM tblOrderDocDA WHERE strOrdDADocID IN (@" + string.Join(", @", numbers.Keys) + ")", numbers, "decDiscPerc=DiscPerc,decExchange=Exchange");
        }

        /// <summary>The lines of one advice, or for several the lines still to deliver, advice by advice, as 001 frmSales loads them.</summary>
        public IEnumerable<OrderDocDADTEntity> GetOrderDocDADT(string docNumber, bool isMultipleDA)
        {
            if (isMultipleDA)
            {
                var numbers = DANumbers(docNumber);
                // For several advices, only lines with decStockDAQtyRemain not 0 and
                // bitDiscountTax 0 are loaded, ordered by advice and then line. A single advice
                // loads every line.
                return Query<OrderDocDADTEntity>("SELECT *, decStockQtyRemain AS StockQtyRemain FROM tblOrderDocDADT WHERE strOrdDADocID IN (@" + string.Join(", @", numbers.Keys) + ") AND decStockDAQtyRemain <> 0 AND bitDiscountTax = 0 ORDER BY strOrdDADocID, intLineNo", numbers, "bitDelCost=IsDelCost,strLocation=Location,strStockUnit=Unit");
            }
            return Query<OrderDocDADTEntity>("SELECT *, decStockQtyRemain AS StockQtyRemain FROM tblOrderDocDADT WHERE strOrdADocID = @SQDoc ORDER BY intLineNo".Replace("strOrdADocID", "strOrdDADocID"), new { SQDoc = docNumber }, "bitDelCost=IsDelCost,strLocation=Location,strStockUnit=Unit");
        }

        public IEnumerable<OrderDocDADTSerialEntity> GetOrderDocDADTSerialData(string docNumber)
        {
            // Expiry flags read as false when NULL, and bin ids come back as text.
            return Query<OrderDocDADTSerialEntity>("SELECT intLineNo AS [LineNo], strSerialNumber AS SerialNumber, intSerialLotType AS SerialLotType, decQty AS Qty, strUnit AS Unit, ISNULL(bitExpiryDate, 0) AS IsExpiryDate, dteExpiryDate AS ExpiryDate, CAST(lngBinId AS nvarchar(20)) AS BinID FROM tblOrderDocDADTSerial WHERE strOrdDADocID = @SQDoc ORDER BY intLineNo",
                new { SQDoc = docNumber });
        }

        /// <summary>
        /// Every row of tblOrderDocDADTBin is read, with no document filter.
        /// </summary>
        public IEnumerable<OrderDocDADTBinEntity> GetQtyFromBin() => Query<OrderDocDADTBinEntity>("SELECT intLineNo AS [LineNo], CAST(lngBinId AS nvarchar(20)) AS BinID, decQty AS Qty FROM tblOrderDocDADTBin");

        /// <summary>The order's lines with what remains on each, for its conversion to an invoice.</summary>
        public SOConvert GetSoConvertObject(string existingSoNumber)
        {
            // NULL remaining quantities come back as 0.
            return new SOConvert
            {
                OrdDocID = existingSoNumber,
                Lines = Query<SOConvertLine>("SELECT intLineNo AS [LineNo], strPartNumber AS PartNumber, ISNULL(decQtyRemaining, 0) AS QtyRemaining, ISNULL(decStockQtyRemain, 0) AS QtyStockRemaining FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc ORDER BY intLineNo", new { SQDoc = existingSoNumber }),
            };
        }

        /// <summary>The recurring sales entry (its first line's item and quantity with it).</summary>
        public SalesREEntity GetSalesREDataFromPickedRE(string pickedREName)
        {
            // strCustName fills both CustomerNumber and CustomerName.
            return Single<SalesREEntity>("SELECT R.strREName AS RecurringName, R.strCustName AS CustomerNumber, R.strCustName AS CustomerName, R.strShipTo AS ShipTo, R.strReference AS Reference, R.decSubTotal AS SubTotal, R.decVAT AS VAT, R.decTotal AS Total, R.strNotes AS Notes, " +
                "R.strPaidBy AS PaidBy, R.strSalesName AS SalesName, R.strAddInfo AS AdditionalInfo, R.decDiscPerc AS DiscountPerc, R.decDiscAmt AS DiscountAmount, R.dteLastProcDate AS LastProcDate FROM tblSalesRE R WHERE R.strREName = @SQName", new { SQName = pickedREName });
        }

        public IEnumerable<SalesREDTCustomEntity> GetSalesREDTEntity(string pickedREName) => Query<SalesREDTCustomEntity>("SELECT * FROM tblSalesREDT WHERE strREName = @SQName ORDER BY intLineNo", new { SQName = pickedREName }, "strLocation=Location,imgTaxObj=,bitAllowPrcChg=IsAllowPrcChg");

        /// <summary>Writes the optional line fields of documents' lines.</summary>
        public string OptDocLinesUpdate(List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity)
        {
            using (var db = Open(true))
            {
                // Each entry updates the matching line in both the invoice and the order tables,
                // so a number used by both changes both. The entity itself is the parameter
                // object, so its properties must be named Field1 to Field12, DocID and LineNo.
                foreach (var line in optDocLinesGridDataFillEntity ?? new List<OptDocLinesGridDataFillEntity>())
                    foreach (string table in new[] { "tblInvoiceDocDT|strInvDocID", "tblOrderDocDT|strOrdDocID" })
                    {
                        string[] t = table.Split('|');
                        db.Execute("UPDATE " + t[0] + " SET strLineField1 = @Field1, strLineField2 = @Field2, strLineField3 = @Field3, strLineField4 = @Field4, strLineField5 = @Field5, strLineField6 = @Field6, strLineField7 = @Field7, strLineField8 = @Field8, " +
                            "strLineField9 = @Field9, strLineField10 = @Field10, strLineField11 = @Field11, strLineField12 = @Field12 WHERE " + t[1] + " = @DocID AND intLineNo = @LineNo", line);
                    }
                db.Commit();
            }
            return Success;
        }

        /// <summary>Closes an order or quote without invoicing it: it is cleared with the user's reason.</summary>
        public string UpdateOrderDocument(DateTime systemDate, string userName, string soReasonCode, string docNumber)
        {
            // The order stays in the table, cleared and stamped with the reason, user and date
            // given.
            Execute("UPDATE tblOrderDoc SET bitCleared = 1, strSOReasonCode = @SQReason, dteSystemDate = @SQDate, strUserName = @SQUser WHERE strOrdDocID = @SQDoc", new { SQReason = soReasonCode, SQDate = systemDate, SQUser = userName, SQDoc = docNumber });
            return Success;
        }

        /// <summary>
        /// Removes an order document: refused while the customer has paid on it; with methodCall,
        /// the order is cleared with the reason and kept, else deleted with its lines.
        /// </summary>
        public string RemoveSalesDocument(string userName, string soReasonCode, string customerNumber, string docNumber, bool methodCall)
        {
            // Payments are checked before either path, so an order with payments can be neither
            // cleared nor deleted here.
            if (GetCustTransTotalRecAmount(docNumber) != 0)
                throw new Palladium.Common.Helpers.InvalidUserOperationException("The document " + docNumber + " has payments; reverse them first.");
            if (methodCall)
                return UpdateOrderDocument(DateTime.Now, userName, soReasonCode, docNumber);
            using (var db = Open(true))
            {
                // The lines are deleted before the header. The header delete also requires the
                // customer to match.
                db.Execute("DELETE FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumber });
                db.Execute("DELETE FROM tblOrderDoc WHERE strOrdDocID = @SQDoc AND strCustName = @SQCust", new { SQDoc = docNumber, SQCust = customerNumber });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Keeps the recurring sales entry the screen saves (with its lines) and the document's dimensions.</summary>
        public string SaveSalesClickOperation(SalesSaveDocSetEntity salesSaveDocSetEntity)
        {
            var set = salesSaveDocSetEntity;
            using (var db = Open(true))
            {
                // A recurring entry is written only when one with a name is given. Its lines and
                // header are deleted and written again, with the lines renumbered from 1 in list
                // order.
                if (set.SalesREEntity != null && !string.IsNullOrEmpty(set.SalesREEntity.RecurringName))
                {
                    var re = set.SalesREEntity;
                    db.Execute("DELETE FROM tblSalesREDT WHERE strREName = @SQName", new { SQName = re.RecurringName });
                    db.Execute("DELETE FROM tblSalesRE WHERE strREName = @SQName", new { SQName = re.RecurringName });
                    // A null CustomerNumber falls back to CustomerName.
                    db.Execute("INSERT INTO tblSalesRE (strREName, strCustName, strShipTo, strReference, decSubTotal, decVAT, decTotal, strNotes, strSalesName, strAddInfo, decDiscPerc, decDiscAmt, strPaidBy) VALUES (@SQName, @SQCust, @SQShipTo, @SQRef, @SQSub, @SQVAT, @SQTotal, @SQNotes, @SQSales, @SQInfo, @SQDiscPerc, @SQDisc, @SQPaidBy)",
                        new { SQName = re.RecurringName, SQCust = re.CustomerNumber ?? re.CustomerName, SQShipTo = re.ShipTo, SQRef = re.Reference, SQSub = re.SubTotal, SQVAT = re.VAT, SQTotal = re.Total, SQNotes = re.Notes, SQSales = re.SalesName, SQInfo = re.AdditionalInfo, SQDiscPerc = re.DiscountPerc, SQDisc = re.DiscountAmount, SQPaidBy = re.PaidBy });
                    int line = 0;
                    foreach (var dt in set.SalesREDTCustomEntities ?? new List<SalesREDTCustomEntity>())
                        db.Execute("INSERT INTO tblSalesREDT (strREName, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, strUnit, decPriceEaInc, strTaxCode, decLineTaxAmt, decLineTotInc, intType, decLineDiscPerc, strSalesName) VALUES (@SQName, @SQLine, @SQPart, @SQLoc, @SQDesc, @SQQty, @SQUnit, @SQPrice, @SQTaxCode, @SQTax, @SQTotal, @SQType, @SQDiscPerc, @SQSales)",
                            new { SQName = re.RecurringName, SQLine = ++line, SQPart = dt.PartNumber, SQLoc = dt.Location, SQDesc = dt.PartDesc, SQQty = dt.Qty, SQUnit = dt.Unit, SQPrice = dt.PriceEaInc, SQTaxCode = dt.TaxCode, SQTax = dt.LineTaxAmt, SQTotal = dt.LineTotInc, SQType = dt.Type, SQDiscPerc = dt.LineDiscPerc, SQSales = dt.SalesName });
                }
                // Dimensions are inserted as given, with no delete beforehand.
                foreach (var dim in set.InvoiceDocDimensionsEntities ?? new List<InvoiceDocDimensionsEntity>())
                    db.Execute("INSERT INTO tblInvoiceDocDimensions (strInvDocID, intDocLineNo, intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing) VALUES (@SQDoc, @SQLine, @SQDimLine, @SQCol, @SQValue, @SQHeading, @SQVisible, @SQEdit)",
                        new { SQDoc = dim.InvDocID, SQLine = dim.DocLineNo, SQDimLine = dim.DimLineNo, SQCol = dim.DimColNo, SQValue = dim.Value, SQHeading = dim.DimColHeading, SQVisible = dim.IsVisible, SQEdit = dim.IsAllowEditing });
                db.Commit();
            }
            return Success;
        }

        /// <summary>How many voucher items the document sold.</summary>
        public int GetInvoiceDocDTVocher(string orignalDocNumber) => Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDocDT D JOIN tblInv I ON I.strPartNumber = D.strPartNumber WHERE D.strInvDocID = @SQDoc AND ISNULL(I.bitVoucherEnabled, 0) = 1", new { SQDoc = orignalDocNumber });

        /// <summary>
        /// Returns 1 once the invoice is printed, otherwise 0.
        /// </summary>
        public int GetVoucherPrintCount(string docNumber) => Scalar<int>("SELECT CASE WHEN ISNULL(bitPrinted, 0) = 1 THEN 1 ELSE 0 END FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber });

        public int GetVoucherReprintCount(string docNumber) => Scalar<int>("SELECT ISNULL(intSentDoc, 0) FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber });

        /// <summary>
        /// Each print sets bitPrinted and adds one to intSentDoc, counting a NULL as 0. The first
        /// print gives 1 and a reprint gives 2, which GetVoucherReprintCount returns.
        /// </summary>
        public string UpdateInvoicePrint(string docNumber) { Execute("UPDATE tblInvoiceDoc SET bitPrinted = 1, intSentDoc = ISNULL(intSentDoc, 0) + 1 WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber }); return Success; }

        public string UpdateOrderPrint(string docNumber) { Execute("UPDATE tblOrderDoc SET bitPrinted = 1 WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumber }); return Success; }

        public string UpdateInvoiceEmail(string docNumber) { Execute("UPDATE tblInvoiceDoc SET bitEmailed = 1 WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber }); return Success; }

        public string UpdateOrderEmail(string docNumber) { Execute("UPDATE tblOrderDoc SET bitEmailed = 1 WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumber }); return Success; }

        /// <summary>Marks the order (or invoice) as processed through the shipments audit trail.</summary>
        public string OrderInvoiceDocUpdate(string docNumber, bool isOrder)
        {
            Execute(isOrder ? "UPDATE tblOrderDoc SET bitShipmentsAuditTrail = 1 WHERE strOrdDocID = @SQDoc" : "UPDATE tblInvoiceDoc SET bitShipmentsAuditTrail = 1 WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber });
            return Success;
        }

        /// <summary>Switches the company option that lets receipts be put on sales orders on (tblCoOpts.bitARReceiptsOnSalesOrder).</summary>
        public string UpdateReceiptOnSalesOrder()
        {
            // There is no filter, so the flag is set on every tblCoOpts row.
            Execute("UPDATE tblCoOpts SET bitARReceiptsOnSalesOrder = 1");
            return Success;
        }

        /// <summary>The invoice with its lines and customer, for its print.</summary>
        public DataSet FillDataSalesInvoice(string docNumber, string location)
        {
            var set = new DataSet("SalesInvoice");
            using (var db = Open())
            {
                var head = db.Table("SELECT H.*, C.strCustDesc, C.strStreet1, C.strStreet2, C.strCity, C.strPostal, C.strVAT FROM tblInvoiceDoc H LEFT JOIN tblCustomers C ON C.strCustName = H.strCustName WHERE H.strInvDocID = @SQDoc", new { SQDoc = docNumber });
                // The tables are named after the tables they come from, so the print can find them
                // by name.
                head.TableName = "tblInvoiceDoc";
                // A null or empty location prints every line; otherwise only the lines at that
                // location.
                var lines = db.Table("SELECT * FROM tblInvoiceDocDT WHERE strInvDocID = @SQDoc AND (@SQLoc = '' OR strLocation = @SQLoc) ORDER BY intLineNo", new { SQDoc = docNumber, SQLoc = location ?? "" });
                lines.TableName = "tblInvoiceDocDT";
                set.Tables.Add(head);
                set.Tables.Add(lines);
            }
            return set;
        }

        public string InvDocParcelInsert(InvoiceDocParcelsEntity invoiceDocParcelsEntity)
        {
            var p = invoiceDocParcelsEntity;
            Execute("INSERT INTO tblInvoiceDocParcels (strInvDocID, strReceiverAddr1, strReceiverAddr2, strReceiverAddr3, strReceiverAddr4, strReceiverAddr5, strWaybillNo, decNoOfParcel, decMass) VALUES (@SQDoc, @SQA1, @SQA2, @SQA3, @SQA4, @SQA5, @SQWaybill, @SQParcels, @SQMass)",
                new { SQDoc = p.InvDocID, SQA1 = p.ReceiverAddr1, SQA2 = p.ReceiverAddr2, SQA3 = p.ReceiverAddr3, SQA4 = p.ReceiverAddr4, SQA5 = p.ReceiverAddr5, SQWaybill = p.WaybillNo, SQParcels = p.NoOfParcel, SQMass = p.Mass });
            return Success;
        }

        public string OrderDocParcelInsert(string docNumber, InvoiceDocParcelsEntity invoiceDocParcelsEntity)
        {
            var p = invoiceDocParcelsEntity;
            Execute("INSERT INTO tblOrderDocParcels (strOrdDocID, strReceiverAddr1, strReceiverAddr2, strReceiverAddr3, strReceiverAddr4, strReceiverAddr5, strWaybillNo, decNoOfParcel, decMass) VALUES (@SQDoc, @SQA1, @SQA2, @SQA3, @SQA4, @SQA5, @SQWaybill, @SQParcels, @SQMass)",
                new { SQDoc = docNumber, SQA1 = p.ReceiverAddr1, SQA2 = p.ReceiverAddr2, SQA3 = p.ReceiverAddr3, SQA4 = p.ReceiverAddr4, SQA5 = p.ReceiverAddr5, SQWaybill = p.WaybillNo, SQParcels = p.NoOfParcel, SQMass = p.Mass });
            return Success;
        }

        /// <summary>The document's parcels: their count and mass summed into its parcel row.</summary>
        public string OrderDocParcelDimensionInsert(string docNumber, List<InvoiceDocParcelsEntity> parcelDetailData) => ParcelTotals("tblOrderDocParcels", "strOrdDocID", docNumber, parcelDetailData);

        public string InvoiceDocParcelDimensionInsert(string docNumber, List<InvoiceDocParcelsEntity> parcelDetailData) => ParcelTotals("tblInvoiceDocParcels", "strInvDocID", docNumber, parcelDetailData);

        private string ParcelTotals(string table, string key, string docNumber, List<InvoiceDocParcelsEntity> parcels)
        {
            var list = parcels ?? new List<InvoiceDocParcelsEntity>();
            // Example: parcels of 2 and 3 at 1.5 and 2.0 give 5 parcels and a mass of 3.5. A null
            // or empty list writes zeros.
            var totals = new { SQDoc = docNumber, SQParcels = (decimal)list.Sum(p => p.NoOfParcel), SQMass = list.Sum(p => p.Mass) };
            using (var db = Open(true))
            {
                // The update runs first, and the insert only when it changed no row. An existing
                // row keeps its addresses and waybill, while a new row gets only the totals.
                if (db.Execute("UPDATE " + table + " SET decNoOfParcel = @SQParcels, decMass = @SQMass WHERE " + key + " = @SQDoc", totals) == 0)
                    db.Execute("INSERT INTO " + table + " (" + key + ", decNoOfParcel, decMass) VALUES (@SQDoc, @SQParcels, @SQMass)", totals);
                db.Commit();
            }
            return Success;
        }

        public InvoiceDocParcelsEntity GetInvoiceOrderDocParcels(string docNumber, bool isInvoice)
        {
            // decNoOfParcel is cast to int for the entity, dropping any fraction.
            return Single<InvoiceDocParcelsEntity>(isInvoice ? "SELECT strInvDocID AS InvDocID, strReceiverAddr1 AS ReceiverAddr1, strReceiverAddr2 AS ReceiverAddr2, strReceiverAddr3 AS ReceiverAddr3, strReceiverAddr4 AS ReceiverAddr4, strReceiverAddr5 AS ReceiverAddr5, strWaybillNo AS WaybillNo, CAST(decNoOfParcel AS int) AS NoOfParcel, decMass AS Mass FROM tblInvoiceDocParcels WHERE strInvDocID = @SQDoc"
                : "SELECT strOrdDocID AS OrdDocID, strReceiverAddr1 AS ReceiverAddr1, strReceiverAddr2 AS ReceiverAddr2, strReceiverAddr3 AS ReceiverAddr3, strReceiverAddr4 AS ReceiverAddr4, strReceiverAddr5 AS ReceiverAddr5, strWaybillNo AS WaybillNo, CAST(decNoOfParcel AS int) AS NoOfParcel, decMass AS Mass FROM tblOrderDocParcels WHERE strOrdDocID = @SQDoc",
                new { SQDoc = docNumber });
        }

        /// <summary>
        /// Every delivery method is loaded and the first with the code is picked, or null when none
        /// matches.
        /// </summary>
        private DeliveryMethodsEntity DeliveryMethod(string code) => new DeliveryMethodsService().GetDeliveryMethods().FirstOrDefault(m => m.DelMethodCode == code);

        public DeliveryMethodsEntity GetDeliveryData(string selectedDeliveryMethod) => DeliveryMethod(selectedDeliveryMethod);

        public DeliveryMethodsEntity GetDeliveryMethods(string selectedItem) => DeliveryMethod(selectedItem);

        public DeliveryMethodsEntity GetEnvironmentSetting(string selectedDelMethod) => DeliveryMethod(selectedDelMethod);

        /// <summary>
        /// A delivery method that isn't found counts as not enabled.
        /// </summary>
        public bool ChkEnbleEnvironIntegration(string selectedDeliveryMethod) => DeliveryMethod(selectedDeliveryMethod)?.IsEnableEnvironment ?? false;

        public IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity> GetDeliveryMethodRateBilling(string selectedDeliveryMethod) => new DeliveryMethodsService().GetRateServicesAndBillingDeliveryMethods(selectedDeliveryMethod);

        /// <summary>
        /// Only rates that carry a tax code are kept.
        /// </summary>
        public IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity> GetDeliveryMethodRateBillingWithTax(string selectedDeliveryMethod) => GetDeliveryMethodRateBilling(selectedDeliveryMethod).Where(r => !string.IsNullOrEmpty(r.TaxCode)).ToList();

        /// <summary>
        /// The delivery charge by the method's rates: the band (by weight, or volumetric weight when
        /// larger) the parcel falls in gives the amount, at least the rate's minimum charge; its tax
        /// by the rate's tax code.
        /// </summary>
        public DeliveryCostHelperEntity CalcDeliveryCost(string selectedDeliveryMethod, object salesEntities, string custName, string locationName, decimal weight, decimal volumetric, IEnumerable<DeliveryCostsEntity> deliveryCostList)
        {
            // The larger of the actual and volumetric weight picks the band: a weight of 3 and a
            // volumetric weight of 5 give 5.
            decimal mass = Math.Max(weight, volumetric);
            // The first band is taken whose From is at or below the mass and whose To is at or
            // above it, with a To of 0 meaning no upper bound. Both bounds are inclusive, so with
            // bands 0–5 and 5–10 a mass of 5 falls in the first.
            var rate = GetDeliveryMethodRateBilling(selectedDeliveryMethod).FirstOrDefault(r => mass >= r.From && (r.To == 0 || mass <= r.To));
            // A mass that no band covers gives an empty result.
            if (rate == null) return new DeliveryCostHelperEntity();
            // The amount is raised to the minimum charge when it is lower: an amount of 40 with a
            // minimum of 60 gives 60.
            decimal cost = Math.Max(rate.Amount, rate.MinCharge);
            // All rates under the tax code are summed, and a rate with no code gives 0. Example: a
            // cost of 80 at 15 gives tax of 12.00.
            decimal taxRate = Scalar<decimal>("SELECT ISNULL(SUM(decRate), 0) FROM tblTaxCodeExt WHERE strTaxCode = @SQCode", new { SQCode = rate.TaxCode ?? "" });
            return new DeliveryCostHelperEntity { DelCostValue = cost, DelCostVat = Math.Round(cost * taxRate / 100, 2) };
        }

        /// <summary>The document's delivery cost lines.</summary>
        public IEnumerable<OrderDocDTEntity> FetchDeliveryCosts(ARSalesType transactionType, string docNumber)
        {
            // Invoice lines alias their number as strOrdDocID, so both kinds of document fill
            // OrderDocDTEntity.
            return IsOrder(transactionType)
                ? Query<OrderDocDTEntity>("SELECT * FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc AND ISNULL(bitDelCost, 0) = 1 ORDER BY intLineNo", new { SQDoc = docNumber })
                : Query<OrderDocDTEntity>("SELECT strInvDocID AS strOrdDocID, * FROM tblInvoiceDocDT WHERE strInvDocID = @SQDoc AND ISNULL(bitDelCost, 0) = 1 ORDER BY intLineNo", new { SQDoc = docNumber });
        }
    }
}
