/*
 * Six reads of one user's documents journal dated in a range. They share one WHERE clause and one
 * parameter builder. Orders and quotes in the same table differ only by the intDocType passed as
 * @SQType. Every read returns the latest first.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>
    /// The user's sales and purchase documents dated in a period: invoices (tblInvoiceDoc,
    /// tblInvoiceDocP), sales orders (tblOrderDoc type 1) and quotes (type 2), purchase orders
    /// (tblOrderDocP type 1) and requisitions / quotations (type 2).
    /// </summary>
    public class SalesPurchaseDocumentsService : ServiceBase
    {
        /// <summary>
        /// BETWEEN includes both ends, and the dates are used exactly as passed. An end at midnight
        /// leaves out documents later that day.
        /// </summary>
        private const string Period = " WHERE strUserName = @SQUser AND dteJournalDate BETWEEN @SQStart AND @SQEnd";
        /// <summary>
        /// Passed only with the tblOrderDoc reads. The tblInvoiceDoc and purchase reads go without
        /// a map.
        /// </summary>
        private const string OrderMap = "strOrdDocID=DocumentNumber,strCurrency=CurrencyCode";

        private static object Parameters(string user, DateTime start, DateTime end, int type = 0) => new { SQUser = user, SQStart = start, SQEnd = end, SQType = type };

        public IEnumerable<InvoiceDocEntity> GetSalesInvoiceDocuments(string currentUserName, DateTime startDate, DateTime endDate)
        {
            return Query<InvoiceDocEntity>("SELECT * FROM tblInvoiceDoc" + Period + " ORDER BY dteJournalDate DESC", Parameters(currentUserName, startDate, endDate));
        }

        public IEnumerable<OrderDocEntity> GetSalesOrderDocuments(string currentUserName, DateTime startDate, DateTime endDate)
        {
            // Type 1 selects sales orders.
            return Query<OrderDocEntity>("SELECT * FROM tblOrderDoc" + Period + " AND intDocType = @SQType ORDER BY dteJournalDate DESC", Parameters(currentUserName, startDate, endDate, 1), OrderMap);
        }

        public IEnumerable<OrderDocEntity> GetSalesQuoteDocuments(string currentUserName, DateTime startDate, DateTime endDate)
        {
            // Type 2 selects sales quotes from the same table.
            return Query<OrderDocEntity>("SELECT * FROM tblOrderDoc" + Period + " AND intDocType = @SQType ORDER BY dteJournalDate DESC", Parameters(currentUserName, startDate, endDate, 2), OrderMap);
        }

        public IEnumerable<InvoiceDocPEntity> GetPurchaseInvoiceDocuments(string currentUserName, DateTime startDate, DateTime endDate)
        {
            return Query<InvoiceDocPEntity>("SELECT * FROM tblInvoiceDocP" + Period + " ORDER BY dteJournalDate DESC", Parameters(currentUserName, startDate, endDate));
        }

        public IEnumerable<OrderDocPEntity> GetPurchaseOrderDocuments(string currentUserName, DateTime startDate, DateTime endDate)
        {
            // Type 1 selects purchase orders in tblOrderDocP.
            return Query<OrderDocPEntity>("SELECT * FROM tblOrderDocP" + Period + " AND intDocType = @SQType ORDER BY dteJournalDate DESC", Parameters(currentUserName, startDate, endDate, 1));
        }

        public IEnumerable<OrderDocPEntity> GetPurchaseQuoteDocuments(string currentUserName, DateTime startDate, DateTime endDate)
        {
            // Type 2 selects the requisitions and quotations in tblOrderDocP.
            return Query<OrderDocPEntity>("SELECT * FROM tblOrderDocP" + Period + " AND intDocType = @SQType ORDER BY dteJournalDate DESC", Parameters(currentUserName, startDate, endDate, 2));
        }
    }
}
