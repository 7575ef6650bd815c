/*
 * Reads and writes the receivables data behind several sales screens: recurring sales entries,
 * sales reserves, a customer's open documents, installment plans, sales cycle runs, aged balances
 * for collection letters and proof-of-delivery attachments. Each service derives from ServiceBase
 * and uses its Query, Scalar, Single, Table and Execute helpers for one-statement work. Writes
 * that touch several tables or rows open one db with Open(true), run every statement on it and
 * call Commit once at the end. Collection-letter ageing and the POD report filter are worked out
 * in C# after the rows are loaded, not in SQL.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Palladium.Common.Helpers;
using Palladium.Entities;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>Recurring sales entries (tblSalesRE, lines in tblSalesREDT) as the picker lists and deletes them.</summary>
    public class SalesREPickerService : ServiceBase
    {
        /// <summary>
        /// The aliases map tblSalesRE columns onto SalesREEntity properties. The constant is
        /// internal so that SalesREBulkService selects exactly the same list, so renaming an alias
        /// here changes both queries.
        /// </summary>
        internal const string Columns = "strREName AS RecurringName, strCustName AS CustomerNumber, strCustName AS CustomerName, strShipTo AS ShipTo, strReference AS Reference, decSubTotal AS SubTotal, decVAT AS VAT, decTotal AS Total, strNotes AS Notes, " +
            "strPaidBy AS PaidBy, strSalesName AS SalesName, strAddInfo AS AdditionalInfo, decDiscPerc AS DiscountPerc, decDiscAmt AS DiscountAmount, dteLastProcDate AS LastProcDate";

        /// <summary>
        /// There is no WHERE clause, so every row of tblSalesRE comes back, sorted by strREName.
        /// </summary>
        public IEnumerable<SalesREEntity> GetSalesRecurringData() => Query<SalesREEntity>("SELECT " + Columns + " FROM tblSalesRE ORDER BY strREName");

        /// <summary>Deletes the entry with its lines; the number of entries deleted.</summary>
        public int DeleteREEntry(string recurringName)
        {
            // Both deletes run on the same opened db and are committed together by the single
            // Commit below.
            using (var db = Open(true))
            {
                // The lines are removed before the header, and their count is discarded.
                db.Execute("DELETE FROM tblSalesREDT WHERE strREName = @SQName", new { SQName = recurringName });
                // Only header rows are counted. An entry named once with five lines gives 1, and
                // an unknown name gives 0 with nothing deleted.
                int rows = db.Execute("DELETE FROM tblSalesRE WHERE strREName = @SQName", new { SQName = recurringName });
                db.Commit();
                return rows;
            }
        }
    }

    /// <summary>The recurring entries processed in bulk, and all they need, as JSON for the bulk run.</summary>
    public class SalesREBulkService : ServiceBase
    {
        /// <summary>
        /// This reuses the picker's Columns list, so bulk rows have the same shape as picker rows.
        /// </summary>
        public IEnumerable<SalesREEntity> GetAllSalesREBulkData() => Query<SalesREEntity>("SELECT " + SalesREPickerService.Columns + " FROM tblSalesRE ORDER BY strREName");

        /// <summary>
        /// Everything the bulk run needs at once: the entries, their lines as sales lines (with the
        /// stored tax object), the accounts, the lines' items with their images, stock settings
        /// and tax exemptions. No table keeps line dimensions of recurring entries: none come back.
        /// </summary>
        public SalesREBulkPartialEntity GetSalesREBulkProcessData()
        {
            // This SQL text is spliced into three IN clauses. Images, stock settings and tax
            // exemptions are then fetched only for part numbers that appear on some recurring
            // line.
            const string lineItems = "(SELECT strPartNumber FROM tblSalesREDT)";
            // Lines are ordered by strREName, then intLineNo, so each entry's lines sit together
            // in line order. The mapping string renames strLocation and bitAllowPrcChg onto the
            // custom entity. Price and OrigPrice both take the tax-inclusive unit price, and the
            // line discount percentage fills both the current and original fields. A null
            // SalesName becomes empty in both salesperson fields, and any nonzero IsAllowPrcChg
            // becomes true. Every line gets a new GUID, so two calls give different
            // TransactionFieldGUIDs.
            return new SalesREBulkPartialEntity
            {
                SalesREData = GetAllSalesREBulkData().ToList(),
                SalesREDTData = Query<SalesREDTCustomEntity>("SELECT * FROM tblSalesREDT ORDER BY strREName, intLineNo", null, "strLocation=Location,bitAllowPrcChg=IsAllowPrcChg").Select(line => new SalesEntity
                {
                    REName = line.REName, Number = line.PartNumber, Location = line.Location, Description = line.PartDesc, Qty = line.Qty, Unit = line.Unit,
                    Price = line.PriceEaInc, OrigPrice = line.PriceEaInc, TaxCode = line.TaxCode, Tax = line.LineTaxAmt, Amount = line.LineTotInc, Type = line.Type,
                    IsAllowChngPrice = line.IsAllowPrcChg != 0, TaxObject = line.imgTaxObj,
                    Inv1 = line.InvField1, Inv2 = line.InvField2, Inv3 = line.InvField3, Inv4 = line.InvField4, Inv5 = line.InvField5, Inv6 = line.InvField6,
                    Line1 = line.LineField1, Line2 = line.LineField2, Line3 = line.LineField3, Line4 = line.LineField4, Line5 = line.LineField5, Line6 = line.LineField6,
                    Line7 = line.LineField7, Line8 = line.LineField8, Line9 = line.LineField9, Line10 = line.LineField10, Line11 = line.LineField11, Line12 = line.LineField12,
                    DiscountPercentage = line.LineDiscPerc, OrigDiscountPercent = line.LineDiscPerc, Discount = line.LineDiscAmt, StockQty = line.StockQty, StockUnit = line.StockUnit,
                    SalesPerson = line.SalesName ?? string.Empty, PreviousSalesperson = line.SalesName ?? string.Empty, TransactionFieldGUID = Guid.NewGuid()
                }).ToList(),
                AccountData = Query<AccountEntity>("SELECT intGLNumber AS GLNumber, strDesc AS Description, intAccType AS AccType FROM tblAccounts ORDER BY intGLNumber"),
                InvImageData = Query<InventoryImagesEntity>("SELECT strPartNumber FROM tblInvImg WHERE strPartNumber IN " + lineItems),
                DimensionData = new List<DimensionsEntity>(),
                InvData = Query<InventoryEntity>("SELECT strPartNumber, ISNULL(intType, 0) AS Type, ISNULL(bitAllowPriceChg, 0) AS IsAllowPriceChg, ISNULL(decSellFromStock, 0) AS SellFromStock FROM tblInv WHERE strPartNumber IN " + lineItems),
                InvExData = Query<InvExEntity>("SELECT strPartNumber, strTaxName FROM tblInvEx WHERE strPartNumber IN " + lineItems)
            };
        }
    }

    /// <summary>Sales reserves: invoices kept reserved (tblInvoiceDoc.bitReserved) until they are used.</summary>
    public class SalesReserveService : ServiceBase
    {
        /// <summary>
        /// This hands the work to a new SalesService instance, so no state is shared with it.
        /// </summary>
        public LastIDEntity GetNextDocNumbersSales() => new SalesService().GetNextDocNumbersSales();

        /// <summary>The customers' default term.</summary>
        public string GetTerm() => Scalar<string>("SELECT TOP 1 strTerm FROM tblTerms WHERE ISNULL(bitDefCustomers, 0) = 1");

        /// <summary>The first tender type.</summary>
        public string GetTenderTypes() => Scalar<string>("SELECT TOP 1 strName FROM tblTenderTypes WHERE ISNULL(bitInActive, 0) = 0 ORDER BY intDisplayOrder, strName");

        /// <summary>
        /// Keeps the reserve as 001's frmSalesReserve does: a document held reserved under the
        /// number the screen formatted from <paramref name="nextId"/> (the next invoice or credit
        /// note number), and tblLastIDs moved on to it.
        /// </summary>
        public string SaveSalesReserve(InvoiceDocEntity invoiceDocObject, bool isCheckedInvoice, long nextId)
        {
            var doc = invoiceDocObject;
            // isCheckedInvoice decides which tblLastIDs counter moves: lngInvNumber for an
            // invoice, lngCNNumber otherwise. The column name comes only from these two literals
            // before it is concatenated into SQL.
            string column = isCheckedInvoice ? "lngInvNumber" : "lngCNNumber";
            using (var db = Open(true))
            {
                // The reserve is stored with bitReserved 1, VAT 0, not printed, not e-mailed, and
                // the server's GETDATE() as system date. A JournalDate left at default(DateTime)
                // is replaced by today, so the minimum date is never written.
                db.Execute("INSERT INTO tblInvoiceDoc (strInvDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decSubTotal, decVAT, decTotal, strTerm, strNotes, bitReserved, strCurrency, bitPrinted, bitEmailed, bitNoPODRequired, dteField13, dteField14) " +
                    "VALUES (@SQDoc, GETDATE(), @SQDate, @SQRequired, @SQUser, @SQCust, @SQRef, @SQSub, 0, @SQTotal, @SQTerm, @SQNotes, 1, @SQCurrency, 0, 0, @SQNoPOD, @SQField13, @SQField14)",
                    new { SQDoc = doc.InvDocID, SQDate = doc.JournalDate == default(DateTime) ? DateTime.Today : doc.JournalDate, SQRequired = doc.Required, SQUser = doc.UserName, SQCust = doc.CustName, SQRef = doc.Reference, SQSub = doc.SubTotal, SQTotal = doc.Total,
                        SQTerm = doc.Term, SQNotes = doc.Notes, SQCurrency = doc.Currency, SQNoPOD = doc.IsNoPODRequired, SQField13 = doc.Field13, SQField14 = doc.Field14 });
                // The counter only moves forward, because the UPDATE matches only while the stored
                // value (null read as 0) is below nextId. For example, stored 1005 with nextId
                // 1006 updates the row, while stored 1010 with nextId 1006 updates nothing and
                // 1010 stays. A zero-row update inserts a row only when tblLastIDs is empty.
                if (db.Execute("UPDATE tblLastIDs SET " + column + " = @SQNum WHERE ISNULL(" + column + ", 0) < @SQNum", new { SQNum = nextId }) == 0 && db.Scalar<int>("SELECT COUNT(*) FROM tblLastIDs") == 0)
                    db.Execute("INSERT INTO tblLastIDs (" + column + ") VALUES (@SQNum)", new { SQNum = nextId });
                // One Commit covers both the document insert and the counter change.
                db.Commit();
            }
            // The Success value comes from ServiceBase; a failing statement surfaces as an
            // exception, not as a different return value.
            return Success;
        }
    }

    /// <summary>
    /// Lists the reserved invoices. The mapping string renames strCurrency and decExchange onto the
    /// entity's Currency and Exchange; null bitReserved counts as not reserved.
    /// </summary>
    public class SalesReserveUseService : ServiceBase
    {
        /// <summary>The invoices still held as reserves.</summary>
        public IEnumerable<InvoiceDocEntity> GetSalesReserveUseInvoiceData() => Query<InvoiceDocEntity>("SELECT * FROM tblInvoiceDoc WHERE ISNULL(bitReserved, 0) = 1 ORDER BY strInvDocID", null, "strCurrency=Currency,decExchange=Exchange");
    }

    /// <summary>A customer's documents at a glance: overdue invoices, open orders and quotes.</summary>
    public class SalesDocInfoService : ServiceBase
    {
        /// <summary>
        /// The customer is looked up by strCustName, the same key the other customer queries in
        /// this file filter on.
        /// </summary>
        public CustomerEntity GetCustomerDescription(string customerNumber) => Single<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, strEmail AS Email, strPhone AS Phone FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customerNumber });

        /// <summary>
        /// The customer's open documents (workshop ones or the others) as 001's document info shows
        /// them: the amount still owing, as current when due on or after the session date, else as
        /// overdue; foreign documents in their currency.
        /// </summary>
        public IEnumerable<SalesDocInfoEntity> GetOverdueInvoices(string customerNumber, DateTime sessionDate, bool IsFromWorkshop)
        {
            // This picks the base-currency or foreign sum of the detail amounts by bitIsForeign.
            // It is reused for AmountDue, CurrentDue and Overdue, so the three stay consistent and
            // AmountDue always equals CurrentDue plus Overdue.
            const string owing = "CASE T.bitIsForeign WHEN 0 THEN SUM(D.decAmount) ELSE SUM(D.decAmountF) END";
            // Document falls back from the journal doc ID to the invoice doc ID to the deposit
            // number. Reference shows the deposit number only when there is no journal doc ID.
            // With the session date's time stripped, a due date equal to it counts as current and
            // one a day earlier counts as overdue. Transactions without an invoice get 0 from
            // ISNULL, so they appear only when IsFromWorkshop is false. Settled and zero-amount
            // transactions are excluded.
            return Query<SalesDocInfoEntity>("SELECT ISNULL(T.strJEDocID, ISNULL(I.strInvDocID, T.strInvDepNumber)) AS Document, CASE WHEN ISNULL(T.strJEDocID, '') <> '' THEN '' ELSE ISNULL(T.strInvDepNumber, '') END AS Reference, " +
                "T.dteJournalDate AS DocumentDate, ISNULL(I.dteRequired, T.dteDueDate) AS RequiredDate, CASE T.bitIsForeign WHEN 0 THEN T.decInvAmount ELSE T.decInvAmountF END AS Total, " + owing + " AS AmountDue, " +
                "CASE WHEN T.dteDueDate >= @SQAsAt THEN " + owing + " ELSE 0 END AS CurrentDue, T.dteDueDate AS DueDate, CASE WHEN T.dteDueDate < @SQAsAt THEN " + owing + " ELSE 0 END AS Overdue, ISNULL(I.strTerm, '') AS Term " +
                "FROM tblCustTrans T INNER JOIN tblCustTransDT D ON D.lngCustTrID = T.lngCustTrID LEFT JOIN tblInvoiceDoc I ON I.strInvDocID = T.strInvDocID " +
                "WHERE T.decInvAmount <> 0 AND ISNULL(I.bitIsFromWorkshop, 0) = @SQWorkshop AND T.bitSettled = 0 AND T.strCustName = @SQCust " +
                "GROUP BY I.strInvDocID, T.strJEDocID, T.strInvDepNumber, T.dteJournalDate, I.dteRequired, T.dteDueDate, T.bitIsForeign, T.decInvAmount, T.decInvAmountF, I.strTerm ORDER BY Document",
                new { SQCust = customerNumber, SQAsAt = sessionDate.Date, SQWorkshop = IsFromWorkshop });
        }

        /// <summary>
        /// Document type 1 is read here as open orders.
        /// </summary>
        public IEnumerable<OrderDocDTEntity> GetOpenOrders(string customerNumber) => Lines(customerNumber, 1);

        /// <summary>
        /// Document type 2 is read here as quotes.
        /// </summary>
        public IEnumerable<OrderDocDTEntity> GetQuotes(string customerNumber) => Lines(customerNumber, 2);

        /// <summary>
        /// Returns order lines, not headers, of uncleared documents of the given type, with null
        /// bitCleared read as uncleared. Rows are sorted so each document's lines come together in
        /// line order.
        /// </summary>
        private IEnumerable<OrderDocDTEntity> Lines(string customerNumber, int docType)
        {
            return Query<OrderDocDTEntity>("SELECT D.* FROM tblOrderDocDT D JOIN tblOrderDoc O ON O.strOrdDocID = D.strOrdDocID WHERE O.strCustName = @SQCust AND O.intDocType = @SQType AND ISNULL(O.bitCleared, 0) = 0 ORDER BY D.strOrdDocID, D.intLineNo",
                new { SQCust = customerNumber, SQType = docType });
        }

        /// <summary>Where the form is kept on the machine (else for all machines).</summary>
        public string GetFormLocationForEmailSalesDocInfo(string formDocName, string machineName)
        {
            // A row for this exact machine sorts first, and a global row is used only when no
            // machine-specific one exists.
            return Scalar<string>("SELECT TOP 1 strForm FROM tblFormsDocs WHERE strName = @SQForm AND (strMachine = @SQMachine OR ISNULL(bitGlobal, 0) = 1) ORDER BY CASE WHEN strMachine = @SQMachine THEN 0 ELSE 1 END",
                new { SQForm = formDocName, SQMachine = machineName });
        }
    }

    /// <summary>Installment plans of installment sales (tblPaymentPlan, one per invoice).</summary>
    public class PaymentPlanService : ServiceBase
    {
        /// <summary>
        /// Sums every rate row for the code, so parts of 10 and 5 give 15. An unknown code gives 0.
        /// </summary>
        public decimal GetTaxRate(string taxCode) => Scalar<decimal>("SELECT ISNULL(SUM(decRate), 0) FROM tblTaxCodeExt WHERE strTaxCode = @SQCode", new { SQCode = taxCode });

        public string GetCurrencySymbol(string currencyCode) => Scalar<string>("SELECT strCurrSymbol FROM tblCurrency WHERE strCurrency = @SQCurrency", new { SQCurrency = currencyCode });

        /// <summary>Keeps the invoice's plan in place of the one it had.</summary>
        public string PaymentPlanInsert(PaymentPlanEntity paymentPlanEntityObject, string customerName)
        {
            var plan = paymentPlanEntityObject;
            // InvDocID is used unless it is null, and only then is InvoiceNr taken. An empty
            // string is not treated as missing.
            string invoice = plan.InvDocID ?? plan.InvoiceNr;
            using (var db = Open(true))
            {
                // Deleting first and then inserting on the same db replaces any earlier plan, so
                // this method leaves one plan row per invoice.
                db.Execute("DELETE FROM tblPaymentPlan WHERE strInvDocId = @SQDoc", new { SQDoc = invoice });
                // An Exchange of 0 is stored as 1. Every plan saved here starts with
                // bitPmntContractAlive set to 1.
                db.Execute("INSERT INTO tblPaymentPlan (strInvDocId, InstallmentPeriod, Deposit, FirstInstallmentDate, InstallmentAmount, LastInstallment, InterestRate, InsuranceRate, Total, decFcPrtn, decFcLastPrtn, decPenaltyInterestRate, strCurrency, bitIsForeign, decExchange, bitPmntContractAlive) " +
                    "VALUES (@SQDoc, @SQPeriod, @SQDeposit, @SQFirst, @SQInstallment, @SQLast, @SQInterest, @SQInsurance, @SQTotal, @SQFc, @SQFcLast, @SQPenalty, @SQCurrency, @SQForeign, @SQExchange, 1)",
                    new { SQDoc = invoice, SQPeriod = plan.InstallmentPeriod, SQDeposit = plan.Deposit, SQFirst = plan.FirstInstallmentDate, SQInstallment = plan.InstallmentAmount, SQLast = plan.LastInstallment, SQInterest = plan.InterestRate,
                        SQInsurance = plan.InsuranceRate, SQTotal = plan.Total, SQFc = plan.FcPrtn, SQFcLast = plan.FcLastPrtn, SQPenalty = plan.PenaltyInterestRate, SQCurrency = plan.Currency, SQForeign = plan.IsForeign, SQExchange = plan.Exchange == 0 ? 1 : plan.Exchange });
                // The delete and insert commit together.
                db.Commit();
            }
            return Success;
        }
    }

    /// <summary>Running a sales cycle (tblCycles, its customers tblCyclesC and items tblCyclesI).</summary>
    public class SalesCycleRunService : ServiceBase
    {
        /// <summary>The cycle's customers with the delivery method each receives invoices by.</summary>
        public IEnumerable<SalesCycleRunEntity> GetDelMethods(string cycName)
        {
            // DelMethodOutput carries the customer number, and a null intDelMethod becomes 0. The
            // inner join drops cycle customers that have no tblCustomers row.
            return Query<SalesCycleRunEntity>("SELECT C.strCycName AS CycName, ISNULL(K.intDelMethod, 0) AS DelMethod, K.strCustName AS DelMethodOutput FROM tblCyclesC C JOIN tblCustomers K ON K.strCustName = C.strCustName WHERE C.strCycName = @SQCycle ORDER BY K.strCustName", new { SQCycle = cycName });
        }

        /// <summary>
        /// Returns the cycle's item lines with quantity and price as stored on the cycle, not as
        /// read from inventory.
        /// </summary>
        public IEnumerable<InventoryPickerSalesCyclesEntity> GetInvoiceItems(string cycName) => Query<InventoryPickerSalesCyclesEntity>("SELECT strPartNumber AS Number, strDesc AS Description, decQty AS Qty, decPrice AS Price FROM tblCyclesI WHERE strCycName = @SQCycle", new { SQCycle = cycName });

        /// <summary>
        /// The server clock sets the last-processed date, not the caller's session date.
        /// </summary>
        public string UpdateRunTime(string cycName) { Execute("UPDATE tblCycles SET dteLastProcDate = GETDATE() WHERE strCycName = @SQCycle", new { SQCycle = cycName }); return Success; }

        /// <summary>Marks how the cycle's invoice went out: printed or e-mailed.</summary>
        public string UpdateDeliveryMethod(string docID, bool doPrint)
        {
            // Only one flag is set per call and the other is left alone, so a document printed and
            // later e-mailed ends with both set.
            Execute(doPrint ? "UPDATE tblInvoiceDoc SET bitPrinted = 1 WHERE strInvDocID = @SQDoc" : "UPDATE tblInvoiceDoc SET bitEmailed = 1 WHERE strInvDocID = @SQDoc", new { SQDoc = docID });
            return Success;
        }
    }

    /// <summary>Collection letters: customers' overdue balances by the receivables ageing periods (tblCoOpts.intRecPeriod1..3).</summary>
    public class CollectionLettersService : ServiceBase
    {
        /// <summary>
        /// Returns the whole first options row, with no ISNULL defaults applied, unlike Periods
        /// below.
        /// </summary>
        public CoOptEntity GetRecPeriod() => Single<CoOptEntity>("SELECT TOP 1 * FROM tblCoOpts");

        /// <summary>
        /// Returns three ageing bounds in days. Each null column falls back to 30, 60 or 90, and
        /// all three do when tblCoOpts has no row.
        /// </summary>
        private int[] Periods()
        {
            var row = Table("SELECT TOP 1 ISNULL(intRecPeriod1, 30) AS p1, ISNULL(intRecPeriod2, 60) AS p2, ISNULL(intRecPeriod3, 90) AS p3 FROM tblCoOpts");
            return row.Rows.Count == 0 ? new[] { 30, 60, 90 } : new[] { Convert.ToInt32(row.Rows[0]["p1"]), Convert.ToInt32(row.Rows[0]["p2"]), Convert.ToInt32(row.Rows[0]["p3"]) };
        }

        /// <summary>The customer's open documents as at the date, each owing amount put in its ageing period by days since its date.</summary>
        public IEnumerable<CustTransEntity> GetCustomerCollectionLettersData(string custName, DateTime asAt)
        {
            int[] p = Periods();
            // Total sums the non-reversed detail amounts dated on or before asAt, so later
            // payments don't reduce it. Documents journalled after asAt are left out.
            var rows = Query<CustTransEntity>("SELECT T.lngCustTrID AS CustTrID, T.strCustName AS CustName, T.strInvDocID AS InvDocID, T.strInvDepNumber AS InvDepNumber, T.dteJournalDate AS JournalDate, T.dteDueDate AS DueDate, T.intTransType AS TransType, T.decInvAmount AS InvAmount, " +
                "(SELECT ISNULL(SUM(D.decAmount), 0) FROM tblCustTransDT D WHERE D.lngCustTrID = T.lngCustTrID AND ISNULL(D.bitReversed, 0) = 0 AND D.dteJournalDate <= @SQAsAt) AS Total FROM tblCustTrans T " +
                "WHERE T.strCustName = @SQCust AND T.dteJournalDate <= @SQAsAt ORDER BY T.dteJournalDate", new { SQCust = custName, SQAsAt = asAt });
            foreach (var row in rows)
            {
                // Age is counted in whole days from the journal date; a missing date gives 0 days
                // and so counts as current.
                double days = (asAt.Date - (row.JournalDate ?? asAt).Date).TotalDays;
                // Each bound is an exclusive upper limit. With 30/60/90, 29 days goes to Current,
                // 30 to Period2, 89 to Period3 and 90 or more to Period4. Exactly one bucket is
                // set per row.
                if (days < p[0]) row.Current = row.Total;
                else if (days < p[1]) row.Period2Value = row.Total;
                else if (days < p[2]) row.Period3Value = row.Total;
                else row.Period4Value = row.Total;
            }
            // Bucketing runs before this filter, so zero-balance documents are dropped here while
            // negative totals stay.
            return rows.Where(r => r.Total != 0).ToList();
        }

        /// <summary>
        /// Uses today as the as-at date.
        /// </summary>
        public IEnumerable<DisplayCollectionLettersEntity> GetCustomerList() => GetCollectionLettersList(DateTime.Today);

        /// <summary>The customers with balances as at the date, aged.</summary>
        public IEnumerable<DisplayCollectionLettersEntity> GetCollectionLettersList(DateTime asAtDate)
        {
            // Only customers that are not inactive are aged; a null bitInactive counts as active.
            var customers = Query<DisplayCollectionLettersEntity>("SELECT strCustName AS CustName, strCustDesc AS CustDesc FROM tblCustomers WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strCustName");
            foreach (var customer in customers)
            {
                // This runs one ageing query per customer, so the time taken grows with the number
                // of active customers.
                var docs = GetCustomerCollectionLettersData(customer.CustName, asAtDate).ToList();
                customer.TotalDue = docs.Sum(d => d.Total);
                customer.Current = docs.Sum(d => d.Current);
                customer.Period2 = docs.Sum(d => d.Period2Value);
                customer.Period3 = docs.Sum(d => d.Period3Value);
                customer.Period4 = docs.Sum(d => d.Period4Value);
            }
            // A customer whose documents net to zero is dropped, even when individual documents
            // are nonzero.
            return customers.Where(c => c.TotalDue != 0).ToList();
        }
    }

    /// <summary>Proofs of delivery: the signed delivery documents attached to invoices (tblDocuments by invoice number).</summary>
    public class PODImportDocumentService : ServiceBase
    {
        /// <summary>The invoices of the period that need a proof of delivery, with how many documents each has.</summary>
        public IEnumerable<InvoiceDocEntity> GetInvoicePODsData(DateTime startDate, DateTime finishDate)
        {
            // DocumentCount counts every tblDocuments row for the invoice, whatever its strType;
            // GetPODManagementData counts only 'POD' rows. BETWEEN includes both ends of the
            // period.
            return Query<InvoiceDocEntity>("SELECT I.*, (SELECT COUNT(*) FROM tblDocuments D WHERE D.strDocumentNumber = I.strInvDocID) AS DocumentCount FROM tblInvoiceDoc I WHERE I.dteJournalDate BETWEEN @SQStart AND @SQEnd AND ISNULL(I.bitNoPODRequired, 0) = 0 ORDER BY I.strInvDocID",
                new { SQStart = startDate, SQEnd = finishDate }, "strCurrency=Currency,decExchange=Exchange");
        }

        /// <summary>Attaches the proofs to their invoices (of the period).</summary>
        public string PODImportDocumentSave(List<DocumentEntity> invPODList, DateTime startDate, DateTime finishDate)
        {
            // All inserts share one db and a single Commit at the end.
            using (var db = Open(true))
            {
                // A null list is treated as empty, so nothing is written and Success is still
                // returned.
                foreach (var doc in invPODList ?? new List<DocumentEntity>())
                {
                    // A proof whose invoice is unknown or falls outside the period is skipped
                    // without any error.
                    if (db.Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc AND dteJournalDate BETWEEN @SQStart AND @SQEnd", new { SQDoc = doc.DocumentNumber, SQStart = startDate, SQEnd = finishDate }) == 0) continue;
                    // Each proof is stored with strType 'POD' and the server time as its modified
                    // date.
                    db.Execute("INSERT INTO tblDocuments (strDocumentNumber, strFileName, strDescription, strExtension, varFile, dteModified, intSize, strUserName, bitEnc, intAttachOn, strType) VALUES (@SQDoc, @SQFile, @SQDesc, @SQExt, @SQData, GETDATE(), @SQSize, @SQUser, @SQEnc, @SQOn, 'POD')",
                        new { SQDoc = doc.DocumentNumber, SQFile = doc.FileName, SQDesc = doc.Description, SQExt = doc.Extension, SQData = doc.File, SQSize = doc.Size, SQUser = doc.UserName, SQEnc = doc.IsEnc, SQOn = doc.AttachOn });
                }
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Lists active customers for selection; a null bitInactive counts as active.
        /// </summary>
        public IEnumerable<CustomerEntity> GetActiveCustomers() => Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc FROM tblCustomers WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strCustName");

        /// <summary>The customers' invoices of the period: all (0), those with a proof (1) or those without (2).</summary>
        public DataTable GetPODManagementData(string selectedCustomersList, int optionIndex, DateTime ReportStartDate, DateTime ReportFinishDate)
        {
            // Parses a comma-separated, optionally quoted list, so "'C1', 'C2'" becomes C1 and C2.
            // An empty or null list means no customer filter.
            var customers = (selectedCustomersList ?? "").Split(',').Select(c => c.Trim().Trim('\'')).Where(c => c.Length > 0).ToList();
            var table = Table("SELECT I.strInvDocID, I.dteJournalDate, I.strCustName, I.decTotal, (SELECT COUNT(*) FROM tblDocuments D WHERE D.strDocumentNumber = I.strInvDocID AND D.strType = 'POD') AS intPODs FROM tblInvoiceDoc I " +
                "WHERE I.dteJournalDate BETWEEN @SQStart AND @SQEnd AND ISNULL(I.bitNoPODRequired, 0) = 0 ORDER BY I.strCustName, I.strInvDocID", new { SQStart = ReportStartDate, SQEnd = ReportFinishDate });
            // The rows are copied with ToList first, because removing rows from the collection
            // being enumerated would fail.
            foreach (DataRow row in table.Rows.Cast<DataRow>().ToList())
            {
                int pods = Convert.ToInt32(row["intPODs"]);
                // optionIndex 1 keeps invoices that have at least one proof and 2 keeps those with
                // none; any other value removes nothing by proof count.
                if ((customers.Count > 0 && !customers.Contains(Convert.ToString(row["strCustName"]))) || (optionIndex == 1 && pods == 0) || (optionIndex == 2 && pods > 0))
                    table.Rows.Remove(row);
            }
            return table;
        }
    }
}
