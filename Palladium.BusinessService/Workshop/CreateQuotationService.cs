/*
 * Reads and writes workshop documents (quotations, process jobs and invoice jobs), each held as
 * one header in tblWSProcessDoc with lines in tblWSProcessDocDT, plus the revision reads of
 * CommonWorkshopService. Saves go through Save. It first copies the live rows into
 * tblWSProcessDocREV and tblWSProcessDocREVDT through KeepRevision, then deletes and reinserts the
 * header and lines under the next revision number, and moves the type's counter in tblWSLastIDs
 * forward. RecordInvoice first posts a sales invoice through SalesService, then saves the job as
 * an invoice job under the invoice's number. It then takes each invoiced quantity off the process
 * job it came from, which ClearJob closes once nothing remains. Most other methods are single
 * queries over these tables and over the WIP tables that the job's requisitions filled.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService
{
    /// <summary>
    /// The revisions of workshop documents: tblWSProcessDocREV(DT) keep a document's header and lines
    /// as they were before it was saved again, under the revision number they had and the module
    /// (WSTransactionType) of the document.
    /// </summary>
    public partial class CommonWorkshopService
    {
        /// <summary>
        /// Lists each distinct revision number kept for the document under the module, ascending,
        /// as strings; empty when none has been kept.
        /// </summary>
        public IEnumerable<string> GetWorkshopDocRevisionNumber(string documentId, int module)
        {
            return Values<int>("SELECT DISTINCT RevisionNumber FROM tblWSProcessDocREV WHERE ProcessDocID = @SQDoc AND Module = @SQModule ORDER BY RevisionNumber", new { SQDoc = documentId, SQModule = module })
                .Select(r => r.ToString()).ToList();
        }

        /// <summary>The highest revision kept of the document (0 when none).</summary>
        public int CheckRevisionNumberWorkshop(string documentId, int module)
        {
            // ISNULL around MAX turns the NULL that an empty match gives into 0.
            return Scalar<int>("SELECT ISNULL(MAX(RevisionNumber), 0) FROM tblWSProcessDocREV WHERE ProcessDocID = @SQDoc AND Module = @SQModule", new { SQDoc = documentId, SQModule = module });
        }

        /// <summary>The document's current revision number.</summary>
        public string GetRevisionNumberWorkshop(string documentId, int module)
        {
            // Reads the live header rather than the revision table; ISNULL makes a missing
            // document or a NULL revision read "0".
            return Scalar<int>("SELECT ISNULL(MAX(RevisionNumber), 0) FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", new { SQDoc = documentId }).ToString();
        }

        /// <summary>The sales people who are workshop technicians and active.</summary>
        public IEnumerable<string> GetTechnicians()
        {
            // A NULL flag counts as false, so a NULL bitIsWorkshopTechnician leaves the person out
            // while a NULL bitInactive keeps them as active.
            return Values<string>("SELECT strSalesName FROM tblSalesPersons WHERE ISNULL(bitIsWorkshopTechnician, 0) = 1 AND ISNULL(bitInactive, 0) = 0 ORDER BY strSalesName");
        }
    }
}

namespace Palladium.BusinessService.Workshop
{
    /// <summary>
    /// Workshop quotations, process jobs and invoice jobs (tblWSProcessDoc by DocType, the
    /// WSTransactionType, and their lines in tblWSProcessDocDT). A job invoiced is posted as a sales
    /// invoice through SalesService (bitIsFromWorkshop), the job kept as an invoice job, and what it
    /// invoiced comes off the process job it came from. Numbers go on in tblWSLastIDs.
    /// </summary>
    public class CreateQuotationService : ServiceBase
    {
        /// <summary>The lines' identity column is left to the database.</summary>
        private const string NoLineId = "ProcessDocDTID=";

        /// <summary>
        /// Both joins are LEFT, so the header comes back even when its customer or owner code has
        /// no match, with CustomerDetails or OwnerDetails then null.
        /// </summary>
        public ProcessDocEntity GetQuotationFromCode(string processDocID)
        {
            return Single<ProcessDocEntity>("SELECT D.*, C.strCustDesc AS CustomerDetails, O.OwnerDesc AS OwnerDetails FROM tblWSProcessDoc D LEFT JOIN tblCustomers C ON C.strCustName = D.CustomerCode LEFT JOIN tblWSOwners O ON O.OwnerName = D.OwnerCode WHERE D.ProcessDocID = @SQDoc",
                new { SQDoc = processDocID });
        }

        /// <summary>
        /// Reads the kept revision instead of the live header; no owner is joined, so OwnerDetails
        /// is not filled here.
        /// </summary>
        public ProcessDocEntity GetQuotationFromCodeRevNo(string processDocID, int revisionNo)
        {
            return Single<ProcessDocEntity>("SELECT D.*, C.strCustDesc AS CustomerDetails FROM tblWSProcessDocREV D LEFT JOIN tblCustomers C ON C.strCustName = D.CustomerCode WHERE D.ProcessDocID = @SQDoc AND D.RevisionNumber = @SQRev",
                new { SQDoc = processDocID, SQRev = revisionNo });
        }

        /// <summary>
        /// Invoice jobs live in tblWSProcessDoc beside quotations and process jobs, so the same
        /// query loads them.
        /// </summary>
        public ProcessDocEntity GetWSInvoiceDataFromCode(string invoiceDocID) => GetQuotationFromCode(invoiceDocID);

        public ProcessDocEntity GetWSInvoiceDataFromCodeRevNo(string invoiceDocID, int revisionNo) => GetQuotationFromCodeRevNo(invoiceDocID, revisionNo);

        /// <summary>
        /// Saves a quotation or process job with its lines. A document saved again keeps its former
        /// version as a revision and goes up one revision; a process job made from a quotation
        /// clears the quotation.
        /// </summary>
        public string RecordQuotation(WorkshopHelperEntity workshopHelperEntity)
        {
            // Both checks run before anything is opened, because Save deletes and reinserts every
            // row keyed on ProcessDocID.
            var doc = workshopHelperEntity.ProcessDocEntity ?? throw new ArgumentException("The workshop document has no header.");
            if (string.IsNullOrEmpty(doc.ProcessDocID)) throw new ArgumentException("The workshop document has no number.");
            using (var db = Open(true))
            {
                // The type is taken from the header itself, so the document is saved again as the
                // same kind it already is.
                Save(db, workshopHelperEntity, doc.DocType);
                // When a quotation becomes a process job, the quotation is marked Cleared on the
                // same connection before Commit. After that, GetQuotationFromServicableItem no
                // longer counts it as open.
                if (workshopHelperEntity.IsWQToPJ && !string.IsNullOrEmpty(workshopHelperEntity.ExistingQuoteNumber))
                    db.Execute("UPDATE tblWSProcessDoc SET Cleared = 1 WHERE ProcessDocID = @SQDoc", new { SQDoc = workshopHelperEntity.ExistingQuoteNumber });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Replaces the document's header and lines with the helper's. An existing row means a
        /// re-save: the live rows are first kept as a revision, and the number goes one above the
        /// stored one (stored 2 gives 3). With no row, the document is new and is stamped as
        /// created. Both callers commit after it returns.
        /// </summary>
        private static void Save(Db db, WorkshopHelperEntity helper, int docType)
        {
            var doc = helper.ProcessDocEntity;
            var key = new { SQDoc = doc.ProcessDocID };
            // MAX over no rows is NULL, which the nullable int keeps; that null is what marks a
            // new document. ISNULL inside MAX makes a stored NULL revision count as 0, so its next
            // save gets 1.
            int? revision = db.Scalar<int?>("SELECT MAX(ISNULL(RevisionNumber, 0)) FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", key);
            if (revision.HasValue)
            {
                // Must run before the deletes below, because it copies the rows still in
                // tblWSProcessDoc and tblWSProcessDocDT; docType becomes the revision's module.
                KeepRevision(db, doc.ProcessDocID, docType);
                doc.RevisionNumber = revision.Value + 1;
                // On a re-save only the update stamps change; CreatedDate and CreatedBy stay as
                // the header passed in carries them.
                doc.UpdatedDate = DateTime.Now;
                doc.UpdatedBy = helper.UserName;
            }
            else
            {
                doc.CreatedDate = DateTime.Now;
                // A creator already on the header is kept and only a missing one falls back to the
                // saving user; CreatedDate is always set to now for a new document.
                doc.CreatedBy = doc.CreatedBy ?? helper.UserName;
            }
            doc.DocType = docType;
            // SystemDate is kept once set, so it stays at its first value as long as the header
            // passed in carries it.
            doc.SystemDate = doc.SystemDate ?? DateTime.Now;
            // Lines are deleted before the header and reinserted only from the helper, so a line
            // missing from the helper is gone after the save, apart from any copy kept as a
            // revision above.
            db.Execute("DELETE FROM tblWSProcessDocDT WHERE ProcessDocID = @SQDoc", key);
            db.Execute("DELETE FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", key);
            db.Insert("tblWSProcessDoc", doc);
            int number = 0;
            // A null line list saves a header with no lines; lines without a part number or
            // flagged deleted are skipped.
            foreach (var line in (helper.ProcessDocDTEntity ?? new ObservableCollection<ProcessDocDTEntity>()).Where(l => !string.IsNullOrEmpty(l.PartNumber) && !l.IsDeletedRow))
            {
                line.ProcessDocID = doc.ProcessDocID;
                // A line keeps a nonzero number, and a zero gets the next number above the highest
                // seen so far. For example, lines numbered 0, 5, 0 become 1, 5, 6, because
                // Math.Max lifts the running number to 5 after the second line.
                line.LineNo = line.LineNo != 0 ? line.LineNo : ++number;
                number = Math.Max(number, line.LineNo);
                // Only a new document fills a zero QtyRemaining with the line's Qty; on a re-save
                // QtyRemaining is written as given, even 0.
                if (line.QtyRemaining == 0 && !revision.HasValue) line.QtyRemaining = line.Qty;
                // Each reinserted line therefore gets a new ProcessDocDTID.
                db.Insert("tblWSProcessDocDT", line, NoLineId);
            }
            // Each of the three document types has its own column in tblWSLastIDs; any other type
            // moves no counter.
            string counter = docType == (int)WSTransactionType.Quote ? "lngWQNumber" : docType == (int)WSTransactionType.ProcessJob ? "lngPJBNumber" : docType == (int)WSTransactionType.InvoiceJob ? "lngIJBNumber" : null;
            if (counter != null)
                KeepLastId(db, counter, doc.ProcessDocID);
        }

        /// <summary>Keeps the counter the number came from (its digits), when higher than the last kept.</summary>
        private static void KeepLastId(Db db, string column, string documentNumber)
        {
            // Only the number's digits count, so "A00042" gives 42. A number with no digits, or
            // one that reads as 0, moves nothing, and TryParse also refuses more digits than a
            // long holds.
            string digits = new string((documentNumber ?? "").Where(char.IsDigit).ToArray());
            if (!long.TryParse(digits, out long used) || used <= 0) return;
            // With tblWSLastIDs empty, one row is inserted holding only this column. After that,
            // the UPDATE only raises a lower value, so saving number 40 after 42 leaves 42.
            if (db.Scalar<int>("SELECT COUNT(*) FROM tblWSLastIDs") == 0)
                db.Execute("INSERT INTO tblWSLastIDs (" + column + ") VALUES (@SQNum)", new { SQNum = used });
            else
                db.Execute("UPDATE tblWSLastIDs SET " + column + " = @SQNum WHERE ISNULL(" + column + ", 0) < @SQNum", new { SQNum = used });
        }

        /// <summary>Copies the document as it is now into the revision tables, once per revision number.</summary>
        private static void KeepRevision(Db db, string docNumber, int module)
        {
            var key = new { SQDoc = docNumber, SQModule = module };
            // If a revision row already matches the live header's revision number, the copy is
            // skipped, with ISNULL counting NULL as 0 on both sides. This keeps each revision
            // once, for instance when InsertToProceeDocREVAndProcessDocREVDT is followed by a
            // save.
            if (db.Scalar<int>("SELECT COUNT(*) FROM tblWSProcessDocREV R INNER JOIN tblWSProcessDoc D ON D.ProcessDocID = R.ProcessDocID AND ISNULL(D.RevisionNumber, 0) = ISNULL(R.RevisionNumber, 0) WHERE R.ProcessDocID = @SQDoc", key) > 0)
                return;
            // One pass per header row found; a missing document keeps nothing.
            foreach (var doc in db.Query<ProcessDocEntity>("SELECT * FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", key))
            {
                db.Insert("tblWSProcessDocREV", doc);
                // The document's revision rows whose Module is still NULL get the module and the
                // revision time; revisions already stamped keep theirs.
                db.Execute("UPDATE tblWSProcessDocREV SET Module = @SQModule, RevisionDate = GETDATE() WHERE ProcessDocID = @SQDoc AND Module IS NULL", key);
                foreach (var line in db.Query<ProcessDocDTEntity>("SELECT * FROM tblWSProcessDocDT WHERE ProcessDocID = @SQDoc ORDER BY [LineNo]", key))
                {
                    // Each copied line takes its header's revision number, so tblWSProcessDocREVDT
                    // lines are found by ProcessDocID and RevisionNumber, as
                    // GetProcessDocREVDTData does.
                    line.RevisionNumber = doc.RevisionNumber;
                    db.Insert("tblWSProcessDocREVDT", line);
                }
            }
        }

        public IEnumerable<InvEntity> GetInventoryEntriesData()
        {
            // Inactive items are left out; a NULL flag counts as active.
            return Query<InvEntity>("SELECT * FROM tblInv WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strPartNumber");
        }

        public IEnumerable<InvEntity> GetInventoryEntriesDataForPartNumbers(string PartNumbersCSV)
        {
            // Splits the comma list, trimming spaces and single quotes, so "'A', 'B'" and "A,B"
            // give the same parts; empty parts are dropped.
            var parts = (PartNumbersCSV ?? "").Split(',').Select(p => p.Trim().Trim('\'')).Where(p => p.Length > 0).ToList();
            // An empty list returns no items without querying, since an empty IN () list is not
            // valid SQL.
            if (parts.Count == 0) return new List<InvEntity>();
            // Each part becomes its own parameter (SQP0, SQP1, ...), and only those names go into
            // the IN list text.
            var values = parts.Select((p, i) => new KeyValuePair<string, object>("SQP" + i, p)).ToDictionary(p => p.Key, p => p.Value);
            return Query<InvEntity>("SELECT * FROM tblInv WHERE strPartNumber IN (" + string.Join(", ", values.Keys.Select(k => "@" + k)) + ") ORDER BY strPartNumber", values);
        }

        /// <summary>Deletes a quotation or job not yet invoiced; returns "Success", or why not.</summary>
        public string RemoveQuotationDocument(string userName, string soReasonCode, string customerNumber, string docNumber, bool methodCall)
        {
            using (var db = Open(true))
            {
                var key = new { SQDoc = docNumber };
                // Returning here, before Commit, changes nothing, since nothing has been written
                // yet.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", key) == 0)
                    return "The document " + docNumber + " does not exist.";
                // An invoice job stores its source in QuoteDocID (RecordInvoice fills it from the
                // job it came from), so any invoice job pointing at this number blocks the delete.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblWSProcessDoc WHERE QuoteDocID = @SQDoc AND DocType = @SQType", new { SQDoc = docNumber, SQType = (int)WSTransactionType.InvoiceJob }) > 0)
                    return "The document " + docNumber + " is invoiced.";
                // Lines go before the header; the revision tables are not touched.
                db.Execute("DELETE FROM tblWSProcessDocDT WHERE ProcessDocID = @SQDoc", key);
                db.Execute("DELETE FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", key);
                db.Commit();
            }
            return Success;
        }

        /// <summary>The document's lines; for a process job going to an invoice job, what remains to invoice, and a line with no location at the default one.</summary>
        public IEnumerable<ProcessDocDTEntity> GetProcessDocDTData(string docNumber, int gpCalcInvLevel, int gpCalcLPP, bool isPJBToIJB, string defaultInvLocation)
        {
            var lines = Query<ProcessDocDTEntity>("SELECT * FROM tblWSProcessDocDT WHERE ProcessDocID = @SQDoc ORDER BY [LineNo]", new { SQDoc = docNumber });
            foreach (var line in lines)
            {
                // Only the returned entities change; the stored lines keep their empty location.
                if (string.IsNullOrEmpty(line.Location)) line.Location = defaultInvLocation;
                // When going to an invoice job, each line's quantity becomes what is still to
                // invoice, and lines with nothing left are dropped. A line of Qty 5 with 2
                // remaining comes back as Qty 2, and one with 0 remaining is left out.
                if (isPJBToIJB) line.Qty = line.QtyRemaining;
            }
            return isPJBToIJB ? lines.Where(l => l.Qty != 0).ToList() : lines;
        }

        /// <summary>
        /// The lines of one kept revision, as KeepRevision copied them.
        /// </summary>
        public IEnumerable<ProcessDocDTEntity> GetProcessDocREVDTData(string docNumber, int RevisonNo, int gpCalcInvLevel, int gpCalcLPP, bool isPJBToIJB)
        {
            return Query<ProcessDocDTEntity>("SELECT * FROM tblWSProcessDocREVDT WHERE ProcessDocID = @SQDoc AND RevisionNumber = @SQRev ORDER BY [LineNo]", new { SQDoc = docNumber, SQRev = RevisonNo });
        }

        /// <summary>
        /// Maps the invoice line columns onto InvoiceDocDTEntity names, with ISNULL giving 0 for
        /// missing amounts and quantities; the trailing space lets a WHERE clause be appended.
        /// </summary>
        private const string InvoiceLines = "SELECT strPartNumber AS PartNumber, strPartDesc AS PartDesc, intLineNo AS [LineNo], ISNULL(decQty, 0) AS Qty, ISNULL(decStockQty, 0) AS StockQty, strLocation AS Location, strUnit AS Unit, ISNULL(intType, 0) AS Type, " +
            "ISNULL(decPriceEaInc, 0) AS PriceEaInc, ISNULL(decLineTotInc, 0) AS LineTotInc, ISNULL(decLineTaxAmt, 0) AS LineTaxAmt, strTaxCode AS TaxCode, strSalesName AS SalesName, ISNULL(decTotIncTaxF, 0) AS TotIncTaxF, ISNULL(decLineTaxAmtF, 0) AS LineTaxAmtF FROM tblInvoiceDocDT ";

        /// <summary>The lines of the invoice the invoice job was posted as.</summary>
        public IEnumerable<InvoiceDocDTEntity> GetWSInvoiceDocDTDataFromCode(string docNumber, int gpCalcInvLevel, int gpCalcLPP)
        {
            // RecordInvoice saves the invoice job under the number its sales invoice got, so the
            // job's number finds the invoice lines directly.
            return Query<InvoiceDocDTEntity>(InvoiceLines + "WHERE strInvDocID = @SQDoc ORDER BY intLineNo", new { SQDoc = docNumber });
        }

        /// <summary>The lines of the invoice job as its revision kept them.</summary>
        public IEnumerable<InvoiceDocDTEntity> GetWSInvoiceDocDTDataFromCodeRevNo(string docNumber, int revisionNo, int gpCalcInvLevel, int gpCalcLPP)
        {
            // Revision lines store the type as ItemType, so it is aliased to Type alongside all
            // columns.
            return Query<InvoiceDocDTEntity>("SELECT *, ItemType AS Type FROM tblWSProcessDocREVDT WHERE ProcessDocID = @SQDoc AND RevisionNumber = @SQRev ORDER BY [LineNo]", new { SQDoc = docNumber, SQRev = revisionNo });
        }

        /// <summary>The process job's lines with what has been invoiced of each.</summary>
        public IEnumerable<ProcessDocDTEntity> GetQtyForInvoiceData(string docNumber)
        {
            // InvoicedQty is derived here as Qty minus QtyRemaining, not read from the stored
            // column; a line of 10 with 4 remaining shows 6.
            return Query<ProcessDocDTEntity>("SELECT [LineNo], PartNumber, ISNULL(Qty, 0) AS Qty, ISNULL(QtyRemaining, 0) AS QtyRemaining, ISNULL(Qty, 0) - ISNULL(QtyRemaining, 0) AS InvoicedQty FROM tblWSProcessDocDT WHERE ProcessDocID = @SQDoc ORDER BY [LineNo]",
                new { SQDoc = docNumber });
        }

        /// <summary>
        /// Counts the document's revision rows, or those of one revision when revisionNumber is
        /// given; otherwise SQRev goes in as null and the SQL does not refer to it.
        /// </summary>
        public int GetCountProcessDocREV(string docNumber, int? revisionNumber = null)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblWSProcessDocREV WHERE ProcessDocID = @SQDoc" + (revisionNumber.HasValue ? " AND RevisionNumber = @SQRev" : ""), new { SQDoc = docNumber, SQRev = revisionNumber });
        }

        /// <summary>Keeps the document as it is now as a revision of the module.</summary>
        public string InsertToProceeDocREVAndProcessDocREVDT(string docNumber, int transactionType)
        {
            using (var db = Open(true))
            {
                // Keeps nothing when the live revision number is already kept.
                KeepRevision(db, docNumber, transactionType);
                db.Commit();
            }
            return Success;
        }

        /// <summary>The item's bins allowed at the location, as a comma list of bin ids.</summary>
        public string GetBinIdStringForPartNumber(string partNumber, string location)
        {
            // Only bins flagged allowed count, in id order (for example "3,7,12"); an item with
            // none gives an empty string.
            return string.Join(",", Values<long>("SELECT lngBinId FROM tblInvExtBin WHERE strPartNumber = @SQPart AND strLocName = @SQLoc AND ISNULL(bitAllowed, 0) = 1 ORDER BY lngBinId", new { SQPart = partNumber, SQLoc = location }));
        }

        /// <summary>
        /// Posts the invoice job: a sales invoice to the customer of its lines (SalesService, marked as
        /// from the workshop), the job kept as an invoice job under the invoice's number, and what it
        /// invoiced taken off the process job it came from, which is cleared when nothing remains.
        /// </summary>
        public WorkshopHelperEntity RecordInvoice(WorkshopHelperEntity workshopHelperEntity, bool isLineSalesPerson = false)
        {
            var helper = workshopHelperEntity;
            var doc = helper.ProcessDocEntity ?? throw new ArgumentException("The workshop document has no header.");
            // The same lines that Save drops are left out here, so the invoice and the saved job
            // carry the same lines.
            var lines = (helper.ProcessDocDTEntity ?? new ObservableCollection<ProcessDocDTEntity>()).Where(l => !string.IsNullOrEmpty(l.PartNumber) && !l.IsDeletedRow).ToList();
            // Maps the header and lines onto a sales invoice. JournalDate falls back to
            // DocumentDate, and UserName to the header's when the helper has none. A line's cost
            // is its StandardCost, or LastPPUnit when that is 0. IsFixDocNumber asks for the job's
            // own number only when it has one.
            var sales = new SalesHelperEntity
            {
                TransactionType = (byte)ARSalesType.Invoice, DocumentNumber = doc.ProcessDocID, IsFixDocNumber = !string.IsNullOrEmpty(doc.ProcessDocID), CustName = doc.CustomerCode, JournalDate = doc.JournalDate ?? doc.DocumentDate,
                Reference = doc.ReferenceNumber, UserName = helper.UserName ?? doc.UserName, SubTotal = doc.SubTotal, VAT = doc.VAT, Total = doc.Total, DiscountPercentage = doc.DiscPerc, DiscountAmount = doc.DiscAmt, Notes = doc.Notes,
                AdditionalInfo = doc.AddInfo, ShipTo = doc.ShipTo, Term = doc.Term, SelectedSalesPerson = doc.SalesName, SelectedDepartment = helper.SelectedDepartment, SelectedDeliveryMethod = doc.DelMethodCode, DeliveryCost = doc.DeliveryCost,
                IsForeign = doc.IsForeign, ExchangeValue = doc.Exchange, CustomerCurrencyCode = helper.CustomerCurrencyCode, PL_HomeCurrencyCode = helper.PL_HomeCurrencyCode, PL_NonIntegratedStock = helper.PL_NonIntegratedStock,
                IsOnAccount = helper.IsOnAccount, AccountNumber = helper.AccountNumber, SelectedPayment = helper.SelectedPayment, DueDate = helper.DueDate,
                SalesEntities = new ObservableCollection<SalesEntity>(lines.Select(l => new SalesEntity
                {
                    Number = l.PartNumber, Description = l.PartDesc, Qty = l.Qty, StockQty = l.StockQty, Price = l.PriceEaInc, Amount = l.LineTotInc, Tax = l.LineTaxAmt, TaxCode = l.TaxCode, Location = l.Location, Unit = l.Unit,
                    Cost = l.StandardCost != 0 ? l.StandardCost : l.LastPPUnit, LineNumber = l.LineNo, Type = l.ItemType, Discount = l.LineDiscAmt, DiscountPercentage = l.LineDiscPerc, SalesPerson = l.SalesName
                }))
            };
            // The invoice is posted before the workshop connection opens, so it is not part of the
            // Commit below; the workshop rows are written only after ProcessInvoice returns.
            new SalesService().ProcessInvoice(sales, isLineSalesPerson);
            using (var db = Open(true))
            {
                // The job takes the number read back from the invoice, so the invoice job and its
                // sales invoice share one ID.
                doc.ProcessDocID = sales.DocumentNumber;
                // An invoice job with no source yet records the process job it came from;
                // RemoveQuotationDocument uses this link to refuse deleting that job.
                doc.QuoteDocID = string.IsNullOrEmpty(doc.QuoteDocID) ? helper.ExistingJobNumber : doc.QuoteDocID;
                db.Execute("UPDATE tblInvoiceDoc SET bitIsFromWorkshop = 1 WHERE strInvDocID = @SQDoc", new { SQDoc = sales.DocumentNumber });
                // This matters when the invoice job is saved again, where Save writes QtyRemaining
                // as given; on a first save Save turns a 0 into the line's Qty.
                foreach (var line in lines) line.QtyRemaining = 0;
                // Save runs on the same connection as the process job updates below, so all of
                // them reach the one Commit.
                Save(db, helper, (int)WSTransactionType.InvoiceJob);
                if (helper.IsPJBToIJB && !string.IsNullOrEmpty(helper.ExistingJobNumber))
                {
                    // Each invoiced line takes its quantity off the job's lines with the same part
                    // number, never going below 0, and adds it to InvoicedQty. Remaining 5 less 3
                    // leaves 2; remaining 2 less 3 leaves 0, while InvoicedQty still grows by 3.
                    foreach (var line in lines)
                        db.Execute("UPDATE tblWSProcessDocDT SET QtyRemaining = CASE WHEN ISNULL(QtyRemaining, 0) > @SQQty THEN QtyRemaining - @SQQty ELSE 0 END, InvoicedQty = ISNULL(InvoicedQty, 0) + @SQQty WHERE ProcessDocID = @SQJob AND PartNumber = @SQPart",
                            new { SQQty = line.Qty, SQJob = helper.ExistingJobNumber, SQPart = line.PartNumber });
                    // Must come after the updates above, since it checks the reduced quantities.
                    ClearJob(db, helper.ExistingJobNumber);
                }
                db.Commit();
            }
            return helper;
        }

        private static void ClearJob(Db db, string jobNumber)
        {
            // A NULL remaining counts as 0, and NOT EXISTS also holds for a job with no lines,
            // which is cleared too.
            db.Execute("UPDATE tblWSProcessDoc SET Cleared = 1 WHERE ProcessDocID = @SQJob AND NOT EXISTS (SELECT 1 FROM tblWSProcessDocDT WHERE ProcessDocID = @SQJob AND ISNULL(QtyRemaining, 0) > 0)", new { SQJob = jobNumber });
        }

        /// <summary>Keeps what the fiscal device answered for the invoice job.</summary>
        public string AddEFDInvoiceDetails(EFDInvoiceEntity eFDInvoiceEntity, string processDocID)
        {
            // The entity's own invoice document is used when set; an empty one falls back to
            // processDocID. Each call adds a row, which GetEFDInvoiceDocumentCount counts.
            Execute("INSERT INTO tblEFDInvoiceDetails (strInvDocID, intTransactionType, strRequestData, strResponseData, dteCreated) VALUES (@SQDoc, @SQType, @SQRequest, @SQResponse, GETDATE())",
                new { SQDoc = string.IsNullOrEmpty(eFDInvoiceEntity.InvoiceDoc) ? processDocID : eFDInvoiceEntity.InvoiceDoc, SQType = eFDInvoiceEntity.TransactionType, SQRequest = eFDInvoiceEntity.RequestData, SQResponse = eFDInvoiceEntity.ResponseData });
            return Success;
        }

        public int GetEFDInvoiceDocumentCount(string docNumber) => Scalar<int>("SELECT COUNT(*) FROM tblEFDInvoiceDetails WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber });

        /// <summary>
        /// Joins each issued component line to its WIP document so the job number (strJBDocID) can
        /// filter it; PostAmount comes from decAmount and ISNULL gives 0 for missing values.
        /// </summary>
        private const string IssuedLines = "SELECT C.strPartNumber AS PartNumber, C.strDesc AS PartDesc, C.strLocation AS Location, C.intLineNo AS [LineNo], ISNULL(C.intType, 0) AS ItemType, ISNULL(C.decPostedQty, 0) AS PostedQty, ISNULL(C.decPostQty, 0) AS PostQty, " +
            "ISNULL(C.decReturnQty, 0) AS ReturnQty, ISNULL(C.decPostedAmount, 0) AS PostedAmount, ISNULL(C.decAmount, 0) AS PostAmount FROM tblManWIPCompInv C INNER JOIN tblManWIP W ON W.strWIPDocID = C.strWIPDocID ";

        /// <summary>The stock the job's inventory requisitions issued to it, line by line.</summary>
        public IEnumerable<WorkshopWIPCompDTEntity> GetProcessDocDTDataFromInvReq(string docNumber)
        {
            // Lines are grouped by WIP document, then line number, so a line number can appear
            // once per requisition.
            return Query<WorkshopWIPCompDTEntity>(IssuedLines + "WHERE W.strJBDocID = @SQDoc ORDER BY C.strWIPDocID, C.intLineNo", new { SQDoc = docNumber });
        }

        /// <summary>Who made and last changed the document, and when.</summary>
        public ProcessDocEntity GetWSUserData(WSTransactionType transactionType, string docNumber)
        {
            // Only the audit columns are read; the entity's other fields stay at their defaults.
            return Single<ProcessDocEntity>("SELECT ProcessDocID, UserName, CreatedBy, CreatedDate, UpdatedBy, UpdatedDate, SystemDate FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", new { SQDoc = docNumber });
        }

        /// <summary>
        /// Gives 0 when the invoice does not exist or has no journal id; MAX picks one when several
        /// rows share the number.
        /// </summary>
        public long GetJournalIdFromCode(string docNumber) => Scalar<long>("SELECT ISNULL(MAX(lngJourID), 0) FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", new { SQDoc = docNumber });

        /// <summary>Whether the serviceable item has a process job still open.</summary>
        public bool GetOpenJobs(string serviceableItem)
        {
            // A NULL Cleared counts as open; ClearJob closes a job once nothing remains to
            // invoice.
            return Scalar<int>("SELECT COUNT(*) FROM tblWSProcessDoc WHERE ServiceableItemCode = @SQItem AND DocType = @SQType AND ISNULL(Cleared, 0) = 0", new { SQItem = serviceableItem, SQType = (int)WSTransactionType.ProcessJob }) > 0;
        }

        /// <summary>Whether the serviceable item has a quotation still open.</summary>
        public bool GetQuotationFromServicableItem(string serviceableItem)
        {
            // RecordQuotation clears a quotation when it is turned into a process job, which ends
            // its count here.
            return Scalar<int>("SELECT COUNT(*) FROM tblWSProcessDoc WHERE ServiceableItemCode = @SQItem AND DocType = @SQType AND ISNULL(Cleared, 0) = 0", new { SQItem = serviceableItem, SQType = (int)WSTransactionType.Quote }) > 0;
        }

        /// <summary>Writes the header's fields to the document (its lines stay).</summary>
        public bool UpdateProcessDocData(ProcessDocEntity processDocData)
        {
            // The stamp is set on the caller's object before it is written, so that object also
            // shows the new UpdatedDate.
            processDocData.UpdatedDate = DateTime.Now;
            return !Upsert("tblWSProcessDoc", "ProcessDocID", processDocData);
        }

        /// <summary>The serials and lots the job's requisitions issued on the line.</summary>
        public IEnumerable<OrderDocDTSerialEntity> GetWSWIPCompSerialDataForLoadDocConversion(string documentNumber, int docLineNumber)
        {
            // Serials are matched by line number across all the job's requisitions and ordered by
            // lngID; the expiry flag is cast to bit so it maps to a bool.
            return Query<OrderDocDTSerialEntity>("SELECT S.strSerialNumber AS SerialNumber, ISNULL(S.decQty, 0) AS Qty, S.strUnit AS Unit, ISNULL(S.intSerialLotType, 0) AS SerialLotType, CAST(ISNULL(S.bitExpiryDate, 0) AS bit) AS IsExpiryDate, S.dteExpiryDate AS ExpiryDate, S.intLineNo AS [LineNo] " +
                "FROM tblManWIPCompInvSerial S INNER JOIN tblManWIP W ON W.strWIPDocID = S.strWIPDocID WHERE W.strJBDocID = @SQDoc AND S.intLineNo = @SQLine ORDER BY S.lngID", new { SQDoc = documentNumber, SQLine = docLineNumber });
        }

        /// <summary>The bins the job's requisitions took stock from.</summary>
        public IEnumerable<InvDocDTBinEntity> GetInventoryRequisionList(string processJobNumber)
        {
            // BinId is cast to text for the entity, and the LEFT JOIN keeps an issue row whose bin
            // is not in tblInvLocBin, with BinCode and Location then null.
            return Query<InvDocDTBinEntity>("SELECT B.strWIPDocId AS DocId, W.strJBDocID AS JBDocID, B.intLineNo AS [LineNo], CAST(B.lngBinId AS nvarchar(20)) AS BinId, ISNULL(B.decQty, 0) AS Qty, L.strBinCode AS BinCode, L.strLocName AS Location " +
                "FROM tblManWIPCompInvBin B INNER JOIN tblManWIP W ON W.strWIPDocID = B.strWIPDocId LEFT JOIN tblInvLocBin L ON L.lngId = B.lngBinId WHERE W.strJBDocID = @SQDoc ORDER BY B.strWIPDocId, B.intLineNo", new { SQDoc = processJobNumber });
        }

        public WSInvoiceDocEntity GetCustomerOwnerInfo(string docNumber)
        {
            // Only Technician and OwnerCode are filled.
            return Single<WSInvoiceDocEntity>("SELECT Technician, OwnerCode FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", new { SQDoc = docNumber });
        }

        /// <summary>Clears the process job when nothing remains on it to invoice.</summary>
        public string ProcessJobUpdate(string docNumber)
        {
            using (var db = Open(true))
            {
                // The job stays open while any line has QtyRemaining above 0.
                ClearJob(db, docNumber);
                db.Commit();
            }
            return Success;
        }

        /// <summary>The revisions kept of the document (the modules a comma list of numbers), newest first.</summary>
        public IEnumerable<ProcessDocREVEntity> GetRevisionData(string docNumber, string modules, bool isBPToolMode, string userName, bool isOrder, bool isQuote)
        {
            // The module filter runs in memory after the query, through InModules.
            return Query<ProcessDocREVEntity>("SELECT R.ProcessDocID, R.CustomerCode, C.strCustDesc AS CustomerDetails, R.SystemDate, R.DocumentDate, R.CreatedBy, ISNULL(R.Total, 0) AS Total, ISNULL(R.RevisionNumber, 0) AS RevisionNumber, ISNULL(R.Module, 0) AS Module " +
                "FROM tblWSProcessDocREV R LEFT JOIN tblCustomers C ON C.strCustName = R.CustomerCode WHERE R.ProcessDocID = @SQDoc ORDER BY R.RevisionNumber DESC", new { SQDoc = docNumber })
                .Where(r => InModules(modules, r.Module)).ToList();
        }

        /// <summary>
        /// A blank list keeps every module. Otherwise the module must equal one parsed entry, and
        /// entries that are not numbers are skipped, so "1, 3" keeps modules 1 and 3.
        /// </summary>
        private static bool InModules(string modules, int module) => string.IsNullOrWhiteSpace(modules) || modules.Split(',').Any(m => int.TryParse(m.Trim(), out int n) && n == module);

        /// <summary>The lines of the revisions kept of the document.</summary>
        public IEnumerable<ProcessDocDTEntity> GetRevisionDTData(string docNumber, string modules, string subType, bool isOrder, bool isQuote)
        {
            // All revisions' lines come back together, newest revision first and in line order
            // within each, to be told apart by RevisionNumber.
            return Query<ProcessDocDTEntity>("SELECT * FROM tblWSProcessDocREVDT WHERE ProcessDocID = @SQDoc ORDER BY RevisionNumber DESC, [LineNo]", new { SQDoc = docNumber });
        }

        public IEnumerable<JobTemplateEntity> GetJobTemplatesFromServiceableItem(string serviceableItemCode) => new WorkshopDocPickerService().GetJobTemplatesByServiceableItemCode(serviceableItemCode);

        public string UpdateProcessQuoteEmail(string docNumber)
        {
            // An unknown number changes no row and still returns Success.
            Execute("UPDATE tblWSProcessDoc SET Emailed = 1 WHERE ProcessDocID = @SQDoc", new { SQDoc = docNumber });
            return Success;
        }

        /// <summary>What the job's requisitions issued in all: quantity posted, returned and value.</summary>
        public WorkshopWIPCompDTEntity CheckIssuedQtyStatusForProcessJob(string docNumber)
        {
            // Sums over every requisition line of the job; ISNULL around SUM gives 0 when the job
            // has none.
            return Single<WorkshopWIPCompDTEntity>("SELECT ISNULL(SUM(C.decPostedQty), 0) AS PostedQty, ISNULL(SUM(C.decReturnQty), 0) AS ReturnQty, ISNULL(SUM(C.decPostedAmount), 0) AS PostedAmount FROM tblManWIPCompInv C INNER JOIN tblManWIP W ON W.strWIPDocID = C.strWIPDocID WHERE W.strJBDocID = @SQDoc",
                new { SQDoc = docNumber });
        }

        public IEnumerable<string> GetCustomerDeliveryMethodsWorkshop()
        {
            return Values<string>("SELECT strDelMethodCode FROM tblDeliveryMethods ORDER BY strDelMethodCode");
        }

        /// <summary>The document's delivery cost lines.</summary>
        public IEnumerable<OrderDocDTEntity> FetchDeliveryCosts(WSTransactionType transactionType, string docNumber)
        {
            // Only lines flagged IsDelCost come back, mapped to order-line names with DelCost true
            // on each.
            return Query<OrderDocDTEntity>("SELECT ProcessDocID AS OrdDocID, [LineNo], PartNumber, PartDesc, ISNULL(Qty, 0) AS Qty, ISNULL(PriceEaInc, 0) AS PriceEaInc, ISNULL(LineTotInc, 0) AS LineTotInc, ISNULL(LineTaxAmt, 0) AS LineTaxAmt, TaxCode, Location, CAST(1 AS bit) AS DelCost " +
                "FROM tblWSProcessDocDT WHERE ProcessDocID = @SQDoc AND ISNULL(IsDelCost, 0) = 1 ORDER BY [LineNo]", new { SQDoc = docNumber });
        }

        /// <summary>The customer's workshop documents of the kind that carry the reference.</summary>
        public IEnumerable<string> GetDocumentsUsingReferenceForWS(WSTransactionType transactionType, string referenceNumber, string customerName)
        {
            // All three must match: the type, the exact reference and the customer.
            return Values<string>("SELECT ProcessDocID FROM tblWSProcessDoc WHERE DocType = @SQType AND ReferenceNumber = @SQRef AND CustomerCode = @SQCust ORDER BY ProcessDocID",
                new { SQType = (int)transactionType, SQRef = referenceNumber, SQCust = customerName });
        }

        /// <summary>The process job's lines with what remains on each, for converting it to an invoice job.</summary>
        public SOConvert GetPJBConvertObject(string existingPJBNumber)
        {
            var convert = new SOConvert { OrdDocID = existingPJBNumber };
            // StockQtyRemain falls back to QtyRemaining when NULL, and both fall back to 0.
            convert.Lines.AddRange(Query<SOConvertLine>("SELECT [LineNo], PartNumber, ISNULL(QtyRemaining, 0) AS QtyRemaining, ISNULL(StockQtyRemain, ISNULL(QtyRemaining, 0)) AS QtyStockRemaining FROM tblWSProcessDocDT WHERE ProcessDocID = @SQDoc ORDER BY [LineNo]",
                new { SQDoc = existingPJBNumber }));
            return convert;
        }

        public string GetQuotationDocNumberFromInvoiceJob(string InvoiceDocNumber)
        {
            // A missing document or a NULL QuoteDocID gives an empty string.
            return Scalar<string>("SELECT QuoteDocID FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", new { SQDoc = InvoiceDocNumber }) ?? "";
        }
    }
}
