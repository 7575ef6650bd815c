using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Home
{
    /// <summary>The home page's document figures for a user and period (home currency totals).</summary>
    public class MainHomeService : ServiceBase
    {
        // One row per document kind: the user's count and amount, and everyone's.
        private const string DocumentSums =
            "SELECT @SQKind AS Kind, SUM(CASE WHEN strUserName = @SQUser THEN 1 ELSE 0 END) AS UserCount, ISNULL(SUM(CASE WHEN strUserName = @SQUser THEN decTotal ELSE 0 END), 0) AS UserAmount, COUNT(*) AS TotalCount, ISNULL(SUM(decTotal), 0) AS TotalAmount FROM {0} WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd{1}";

        /// <summary>
        /// Counts and home-currency totals of sales and purchase invoices, orders and quotes in the
        /// period (end date included), the user's own and the company's, the approvals that wait on
        /// the user and the user's tasks.
        /// </summary>
        public DisplaySalesPurchaseDocCount GetSalesPurchaseDocumentsCountADO(string currentUserName, DateTime startDate, DateTime endDate)
        {
            var result = new DisplaySalesPurchaseDocCount();
            var period = new { SQUser = currentUserName, SQStart = startDate.Date, SQEnd = endDate.Date.AddDays(1) };
            using (var db = Open())
            {
                (int userCount, decimal userAmount, int totalCount, decimal totalAmount) Sums(string table, string filter)
                {
                    var row = db.Table(string.Format(DocumentSums, table, filter), new { SQKind = table, period.SQUser, period.SQStart, period.SQEnd }).Rows[0];
                    return (Convert.ToInt32(row["UserCount"] is DBNull ? 0 : row["UserCount"]), Convert.ToDecimal(row["UserAmount"]), Convert.ToInt32(row["TotalCount"]), Convert.ToDecimal(row["TotalAmount"]));
                }

                var si = Sums("tblInvoiceDoc", "");
                var so = Sums("tblOrderDoc", " AND intDocType = 1");
                var sq = Sums("tblOrderDoc", " AND intDocType = 2");
                var pi = Sums("tblInvoiceDocP", "");
                var po = Sums("tblOrderDocP", " AND intDocType = 1");
                var pq = Sums("tblOrderDocP", " AND intDocType = 2");
                result.SalesInvoiceCount = si.userCount.ToString(); result.SalesInvoiceAmount = si.userAmount; result.SalesInvoiceTotalCount = si.totalCount.ToString(); result.SalesInvoiceTotalAmount = si.totalAmount;
                result.SalesOrderCount = so.userCount.ToString(); result.SalesOrderAmount = so.userAmount; result.SalesOrderTotalCount = so.totalCount.ToString(); result.SalesOrderTotalAmount = so.totalAmount;
                result.SalesQuoteCount = sq.userCount.ToString(); result.SalesQuoteAmount = sq.userAmount; result.SalesQuoteTotalCount = sq.totalCount.ToString(); result.SalesQuoteTotalAmount = sq.totalAmount;
                result.PurchaseInvoiceCount = pi.userCount.ToString(); result.PurchaseInvoiceAmount = pi.userAmount; result.PurchaseInvoiceTotalCount = pi.totalCount.ToString(); result.PurchaseInvoiceTotalAmount = pi.totalAmount;
                result.PurchaseOrderCount = po.userCount.ToString(); result.PurchaseOrderAmount = po.userAmount; result.PurchaseOrderTotalCount = po.totalCount.ToString(); result.PurchaseOrderTotalAmount = po.totalAmount;
                result.PurchaseQuoteCount = pq.userCount.ToString(); result.PurchaseQuoteAmount = pq.userAmount; result.PurchaseQuoteTotalCount = pq.totalCount.ToString(); result.PurchaseQuoteTotalAmount = pq.totalAmount;

                result.RequisitionApproveCount = db.Scalar<int>("SELECT COUNT(*) FROM tblInvIntReqDoc_IRApprovals A INNER JOIN tblInvIntReqDoc R ON R.strInvIntReqDocID = A.strInvIntReqDocID WHERE A.strSelectedApproverUserName = @SQUser AND ISNULL(R.bitCleared, 0) = 0", period);
                result.CreditRequestApproveCount = db.Scalar<int>("SELECT COUNT(*) FROM tblCNApprovalTracking WHERE strApproverUsername = @SQUser AND dteDateofApproval IS NULL", period);
                result.CreditNoteCount = db.Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID LIKE 'CN%' AND dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd", period);

                // The user's tasks (tblToDo, given to or entered by the user; status 0 open, 1 assigned, 2 in progress).
                var tasks = new { period.SQUser, SQToday = DateTime.Today, SQTomorrow = DateTime.Today.AddDays(1) };
                const string mine = "FROM tblToDo WHERE (strAssUser = @SQUser OR strEntUser = @SQUser)";
                result.OpenTask = db.Scalar<int>("SELECT COUNT(*) " + mine + " AND intStatus = 0", tasks);
                result.InProgressTask = db.Scalar<int>("SELECT COUNT(*) " + mine + " AND intStatus = 2", tasks);
                result.OverdueTask = db.Scalar<int>("SELECT COUNT(*) " + mine + " AND intStatus IN (0, 1, 2) AND dteDateDue < @SQToday", tasks);
                result.OverdueToday = db.Scalar<int>("SELECT COUNT(*) " + mine + " AND intStatus IN (0, 1, 2) AND dteDateDue >= @SQToday AND dteDateDue < @SQTomorrow", tasks);
            }
            return result;
        }

        /// <summary>
        /// Sales quotes and orders closed without a sale in the period, one row per reason code they
        /// were closed with, then "Efficiency %": the share of the closed quotes that became sales.
        /// "&lt;&lt;ALL&gt;&gt;" as the user counts every user's documents.
        /// </summary>
        public IEnumerable<DisplayLostSalesDataEntity> GetLostSalesDataADO(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            var values = new { SQUser = currentUserName, SQStart = startDate.Date, SQEnd = finishDate.Date.AddDays(1) };
            const string closed = "FROM tblOrderDoc WHERE bitCleared = 1 AND dteSystemDate >= @SQStart AND dteSystemDate < @SQEnd AND (@SQUser = '<<ALL>>' OR strUserName = @SQUser)";
            using (var db = Open())
            {
                var rows = db.Query<DisplayLostSalesDataEntity>("SELECT strSOReasonCode AS SalesDoc, COUNT(*) AS SalesDocCount " + closed + " AND ISNULL(strSOReasonCode, '') <> '' GROUP BY strSOReasonCode ORDER BY strSOReasonCode", values);
                int quotes = db.Scalar<int>("SELECT COUNT(*) " + closed + " AND intDocType = 2", values);
                int lost = db.Scalar<int>("SELECT COUNT(*) " + closed + " AND intDocType = 2 AND ISNULL(strSOReasonCode, '') <> ''", values);
                rows.Add(new DisplayLostSalesDataEntity { SalesDoc = "Efficiency %", SalesDocCount = quotes == 0 ? 0 : (quotes - lost) * 100 / quotes });
                return rows;
            }
        }

        /// <summary>The user's share (percent) of the company's sales invoice total in the period.</summary>
        public decimal GetPerformanceIndicatorData(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            var values = new { SQUser = currentUserName, SQStart = startDate.Date, SQEnd = finishDate.Date.AddDays(1) };
            using (var db = Open())
            {
                decimal all = db.Scalar<decimal>("SELECT ISNULL(SUM(decTotal), 0) FROM tblInvoiceDoc WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd", values);
                decimal mine = db.Scalar<decimal>("SELECT ISNULL(SUM(decTotal), 0) FROM tblInvoiceDoc WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd AND strUserName = @SQUser", values);
                return all == 0 ? 0 : Math.Round(mine * 100 / all, 2);
            }
        }
    }
}

namespace Palladium.BusinessService
{
    /// <summary>The home page's transaction tabs: documents of one kind from a date on, newest first.</summary>
    public class MainHomeTransactionsService : ServiceBase
    {
        // In the order of Palladium.Common.Enums.DocumentTransaction.
        private static readonly string[] Sources =
        {
            "SELECT strInvPDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblInvoiceDocP WHERE dteJournalDate >= @SQStart",
            "SELECT strOrdPDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblOrderDocP WHERE intDocType = 1 AND dteJournalDate >= @SQStart",
            "SELECT strInvIntReqDocID AS DocumentNumber, 0 AS Total, 0 AS TotalF, NULL AS Currency, CAST(0 AS bit) AS IsForeign, dteJournalDate FROM tblInvIntReqDoc WHERE dteJournalDate >= @SQStart",
            "SELECT strInvDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblInvoiceDoc WHERE dteJournalDate >= @SQStart",
            "SELECT strOrdDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblOrderDoc WHERE intDocType = 1 AND dteJournalDate >= @SQStart",
            "SELECT strOrdDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblOrderDoc WHERE intDocType = 2 AND dteJournalDate >= @SQStart",
            "SELECT CAST(lngVendPayID AS nvarchar(50)) AS DocumentNumber, lngVendPayID AS VendCustPayID, decAmount AS Total, decAmount AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblVendPay WHERE dteJournalDate >= @SQStart",
            "SELECT CAST(lngCustPayID AS nvarchar(50)) AS DocumentNumber, lngCustPayID AS VendCustPayID, decAmount AS Total, decAmountF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblCustPay WHERE dteJournalDate >= @SQStart",
        };

        public IEnumerable<DisplayDocsTransEntity> GetMainHomeTransactionData(int transactionType, DateTime startDate)
        {
            if (transactionType < 0 || transactionType >= Sources.Length)
                throw new ArgumentOutOfRangeException(nameof(transactionType));
            return Query<DisplayDocsTransEntity>(Sources[transactionType] + " ORDER BY dteJournalDate DESC", new { SQStart = startDate.Date });
        }
    }

    /// <summary>
    /// Document counts for the statistics page, eight rows in a fixed order: journal entries,
    /// sales quotes, sales orders, sales invoices, receipts, purchase orders, purchase invoices,
    /// payments.
    /// </summary>
    public class MyStatisticsService : ServiceBase
    {
        private static readonly string[,] Documents =
        {
            { "Journal Entries", "tblJournalEntryDoc", "" },
            { "Sales Quotes", "tblOrderDoc", " AND intDocType = 2" },
            { "Sales Orders", "tblOrderDoc", " AND intDocType = 1" },
            { "Sales Invoices", "tblInvoiceDoc", "" },
            { "Receipts", "tblCustPay", "" },
            { "Purchase Orders", "tblOrderDocP", " AND intDocType = 1" },
            { "Purchase Invoices", "tblInvoiceDocP", "" },
            { "Payments", "tblVendPay", "" },
        };

        public IEnumerable<DisplayLostSalesDataEntity> GetMyStatisticsDataForCurrentUser(DateTime startDate, DateTime endDate, string userName) => Counts(startDate, endDate, userName);

        public IEnumerable<DisplayLostSalesDataEntity> GetMyStatisticsDataForAllUser(DateTime startDate, DateTime endDate) => Counts(startDate, endDate, null);

        private List<DisplayLostSalesDataEntity> Counts(DateTime startDate, DateTime endDate, string userName)
        {
            var values = new { SQStart = startDate.Date, SQEnd = endDate.Date.AddDays(1), SQUser = userName };
            var rows = new List<DisplayLostSalesDataEntity>();
            using (var db = Open())
            {
                for (int i = 0; i < Documents.GetLength(0); i++)
                    rows.Add(new DisplayLostSalesDataEntity
                    {
                        SalesDoc = Documents[i, 0],
                        SalesDocCount = db.Scalar<int>("SELECT COUNT(*) FROM " + Documents[i, 1] + " WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd AND (@SQUser IS NULL OR strUserName = @SQUser)" + Documents[i, 2], values)
                    });
            }
            return rows;
        }
    }
}
