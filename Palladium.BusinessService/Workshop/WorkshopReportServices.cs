using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.Workshop;

namespace Palladium.BusinessService.Workshop
{
    /// <summary>Filters of the workshop reports: a comma list of codes as an IN over parameters.</summary>
    internal static class ReportFilter
    {
        /// <summary>" AND column IN (@p0, …)" with the list's values added to the parameters; "" when the list is empty.</summary>
        public static string In(string column, string list, string prefix, Dictionary<string, object> values)
        {
            var codes = (list ?? "").Split(',').Select(c => c.Trim().Trim('\'')).Where(c => c.Length > 0).ToList();
            if (codes.Count == 0) return "";
            for (int i = 0; i < codes.Count; i++) values[prefix + i] = codes[i];
            return " AND " + column + " IN (" + string.Join(", ", codes.Select((c, i) => "@" + prefix + i)) + ")";
        }
    }

    /// <summary>
    /// The job profitability and job cost variance reports: invoice jobs (tblWSProcessDoc,
    /// WSTransactionType.InvoiceJob) in a date range for the customers (or owners) and serviceable
    /// items chosen; revenue and cost from the invoice each was posted as, estimates from the job's
    /// lines against what the job's requisitions issued.
    /// </summary>
    public class JobProfitabilityReportService : ServiceBase
    {
        public IEnumerable<ServiceableItemsEntity> LoadServiceableItems(bool isCheckedSearch, string searchText, bool isInactive) => new WSJobHistoryService().LoadServiceableItems(isCheckedSearch, searchText, isInactive);

        public IEnumerable<CustomerEntity> LoadCustomers(bool isCheckedSearch, string searchText, bool isInactive) => new WSJobHistoryService().LoadCustomers(isCheckedSearch, searchText, isInactive);

        public IEnumerable<OwnerEntity> LoadOwners(bool isCheckedSearch, string searchText, bool isInactive) => new WSJobHistoryService().LoadOwners(isCheckedSearch, searchText, isInactive);

        private static string Jobs(string customerOwnerList, string serviceableItemList, DateTime startDate, DateTime finishDate, bool isOwner, Dictionary<string, object> values)
        {
            values["SQType"] = (int)WSTransactionType.InvoiceJob;
            values["SQStart"] = startDate.Date;
            values["SQEnd"] = finishDate.Date.AddDays(1).AddSeconds(-1);
            return "P.DocType = @SQType AND ISNULL(P.JournalDate, P.DocumentDate) BETWEEN @SQStart AND @SQEnd" +
                ReportFilter.In(isOwner ? "P.OwnerCode" : "P.CustomerCode", customerOwnerList, "SQC", values) + ReportFilter.In("P.ServiceableItemCode", serviceableItemList, "SQI", values);
        }

        /// <summary>Each invoice job's lines (or, in summary, the job) with revenue and cost of sales.</summary>
        public IEnumerable<WSJobProfitabilityReportEntity> GetJobProfitabilityReportData(string customerOwnerList, string serviceableItemList, DateTime startDate, DateTime finishDate, bool isCheckedSummary, bool IsOwner = false)
        {
            var values = new Dictionary<string, object>();
            string where = Jobs(customerOwnerList, serviceableItemList, startDate, finishDate, IsOwner, values);
            string part = isCheckedSummary ? "''" : "L.strPartNumber";
            return Query<WSJobProfitabilityReportEntity>("SELECT P.ProcessDocID AS JobNumber, ISNULL(P.JournalDate, P.DocumentDate) AS JournalDate, P.ServiceableItemCode, P.CustomerCode, C.strCustDesc AS CustomerDesc, P.OwnerCode AS OwnerName, O.OwnerDesc, " + part + " AS PartNumber, " +
                "ISNULL(SUM(L.decQty), 0) AS Qty, ISNULL(SUM(L.decLineTotExc), 0) AS Revenue, ISNULL(SUM(L.decCOGS), 0) AS Cost FROM tblWSProcessDoc P INNER JOIN tblInvoiceDocDT L ON L.strInvDocID = P.ProcessDocID " +
                "LEFT JOIN tblCustomers C ON C.strCustName = P.CustomerCode LEFT JOIN tblWSOwners O ON O.OwnerName = P.OwnerCode WHERE " + where +
                " GROUP BY P.ProcessDocID, ISNULL(P.JournalDate, P.DocumentDate), P.ServiceableItemCode, P.CustomerCode, C.strCustDesc, P.OwnerCode, O.OwnerDesc" + (isCheckedSummary ? "" : ", L.strPartNumber") + " ORDER BY P.ProcessDocID", values);
        }

        /// <summary>
        /// Each invoice job's items: the quantity and cost the job estimated (its lines at standard
        /// cost) against what the job and the process job it came from were actually issued.
        /// </summary>
        public IEnumerable<WSJobCostVarianceReportEntity> GetJobCostVarianceReportData(string customerOwnerList, string serviceableItemList, DateTime startDate, DateTime finishDate, bool isCheckedSummary, bool IsOwner = false)
        {
            var values = new Dictionary<string, object>();
            string where = Jobs(customerOwnerList, serviceableItemList, startDate, finishDate, IsOwner, values);
            var rows = Query<WSJobCostVarianceReportEntity>("SELECT P.ProcessDocID AS JobNumber, ISNULL(P.JournalDate, P.DocumentDate) AS JournalDate, P.ServiceableItemCode AS ServiceableItem, P.ServiceableItemName AS ServiceableItemDescription, P.CustomerCode, " +
                "C.strCustDesc AS CustomerDescription, P.OwnerCode AS OwnerName, O.OwnerDesc, D.PartNumber, D.PartDesc AS PartDescription, D.Location, CAST(ISNULL(P.IsForeign, 0) AS bit) AS IsForeign, ISNULL(D.Qty, 0) AS EstimatedQty, " +
                "ISNULL(D.Qty, 0) * ISNULL(D.StandardCost, 0) AS EstimatedCost, (SELECT ISNULL(SUM(C2.decPostedQty), 0) FROM tblManWIPCompInv C2 INNER JOIN tblManWIP W ON W.strWIPDocID = C2.strWIPDocID WHERE W.strJBDocID IN (P.ProcessDocID, P.QuoteDocID) AND C2.strPartNumber = D.PartNumber) AS ActualQty, " +
                "(SELECT ISNULL(SUM(C2.decPostedAmount), 0) FROM tblManWIPCompInv C2 INNER JOIN tblManWIP W ON W.strWIPDocID = C2.strWIPDocID WHERE W.strJBDocID IN (P.ProcessDocID, P.QuoteDocID) AND C2.strPartNumber = D.PartNumber) AS ActualCost " +
                "FROM tblWSProcessDoc P INNER JOIN tblWSProcessDocDT D ON D.ProcessDocID = P.ProcessDocID LEFT JOIN tblCustomers C ON C.strCustName = P.CustomerCode LEFT JOIN tblWSOwners O ON O.OwnerName = P.OwnerCode WHERE " + where +
                " ORDER BY P.ProcessDocID, D.[LineNo]", values);
            if (!isCheckedSummary) return rows;
            return rows.GroupBy(r => r.JobNumber).Select(g =>
            {
                var job = g.First();
                job.PartNumber = job.PartDescription = job.Location = null;
                job.EstimatedQty = g.Sum(r => r.EstimatedQty);
                job.EstimatedCost = g.Sum(r => r.EstimatedCost);
                job.ActualQty = g.Sum(r => r.ActualQty);
                job.ActualCost = g.Sum(r => r.ActualCost);
                return job;
            }).ToList();
        }
    }

    /// <summary>
    /// The workshop resource usage report: the items chosen (by category, account set, number or
    /// type) with their stock at the location before the period and what came in and went out in it
    /// (tblInvTracking, tblInvTrackingDT), and each item's movements for the detail report.
    /// </summary>
    public class WSResourceUsageService : ServiceBase
    {
        /// <summary>The locations the user is limited to, or every location when the user is limited to none.</summary>
        public IEnumerable<InvLocSecEntity> LoadInvLocSec(string userName)
        {
            var own = Query<InvLocSecEntity>("SELECT strLocName AS LocationName, strUserName AS UserName FROM tblInvLocSec WHERE strUserName = @SQUser ORDER BY strLocName", new { SQUser = userName });
            return own.Count > 0 ? own : Query<InvLocSecEntity>("SELECT strLocName AS LocationName, @SQUser AS UserName FROM tblInvLoc ORDER BY strLocName", new { SQUser = userName });
        }

        /// <summary>
        /// The items chosen (the list holds categories, account sets or item numbers as the filter
        /// says; an item-type filter takes the items of that type; All every item), inactive ones
        /// only when asked for, with their movements at the location ("" every location) in the
        /// period; in summary one row per item, else only the items that moved. The journal sources
        /// the caller names (moduleType) do not narrow the movements.
        /// </summary>
        public IEnumerable<WSResourceUsageReportEntity> GetResourceUsageReportData(string itemList, string location, bool isInactive, FilterItemsEnum filter, DateTime startDate, DateTime finishDate, bool isSummary, string moduleType)
        {
            var values = new Dictionary<string, object> { ["SQStart"] = startDate.Date, ["SQEnd"] = finishDate.Date.AddDays(1).AddSeconds(-1), ["SQLoc"] = location ?? "" };
            string items = isInactive ? "" : " AND ISNULL(I.bitInactive, 0) = 0";
            switch (filter)
            {
                case FilterItemsEnum.Category: items += ReportFilter.In("I.strCategory", itemList, "SQF", values); break;
                case FilterItemsEnum.AccountSets: items += ReportFilter.In("I.strAcctSet", itemList, "SQF", values); break;
                case FilterItemsEnum.Items: items += ReportFilter.In("I.strPartNumber", itemList, "SQF", values); break;
                case FilterItemsEnum.Service: items += " AND I.intType = " + (int)ItemType.Service; break;
                case FilterItemsEnum.Buyout: items += " AND I.intType = " + (int)ItemType.BuyoutItem; break;
            }
            string moves = "FROM tblInvTrackingDT D INNER JOIN tblInvTracking T ON T.lngInvTrackID = D.lngInvTrackID WHERE D.strPartNumber = I.strPartNumber AND (@SQLoc = '' OR D.strLocName = @SQLoc)";
            var rows = Query<WSResourceUsageReportEntity>("SELECT I.strPartNumber AS Code, I.strDesc AS Description, ISNULL(I.intType, 0) AS Type, I.strPartNumber AS OrderByCol, " +
                "(SELECT ISNULL(SUM(ISNULL(D.decQtyIn, 0) - ISNULL(D.decQtyOut, 0)), 0) " + moves + " AND T.dteJournalDate < @SQStart) AS OpenQty, " +
                "(SELECT ISNULL(SUM(ISNULL(D.decValueIn, 0) - ISNULL(D.decValueOut, 0)), 0) " + moves + " AND T.dteJournalDate < @SQStart) AS OpenValue, " +
                "(SELECT ISNULL(SUM(D.decQtyIn), 0) " + moves + " AND T.dteJournalDate BETWEEN @SQStart AND @SQEnd) AS QtyIn, (SELECT ISNULL(SUM(D.decQtyOut), 0) " + moves + " AND T.dteJournalDate BETWEEN @SQStart AND @SQEnd) AS QtyOut, " +
                "(SELECT ISNULL(SUM(D.decValueIn), 0) " + moves + " AND T.dteJournalDate BETWEEN @SQStart AND @SQEnd) AS ValueIn, (SELECT ISNULL(SUM(D.decValueOut), 0) " + moves + " AND T.dteJournalDate BETWEEN @SQStart AND @SQEnd) AS ValueOut " +
                "FROM tblInv I WHERE 1 = 1" + items + " ORDER BY I.strPartNumber", values);
            foreach (var row in rows)
            {
                row.Qty = row.OpenQty + row.QtyIn - row.QtyOut;
                row.Value = row.OpenValue + row.ValueIn - row.ValueOut;
            }
            return isSummary ? rows : rows.Where(r => r.QtyIn != 0 || r.QtyOut != 0).ToList();
        }

        /// <summary>Each movement of the items at the location in the period: date, journal, source, quantity (Expr1) and value (Expr2).</summary>
        public IEnumerable<WSResourceUsageDetailReportTrackingEntity> GetResourceUsageDetailTrackingReportData(string partNumberList, string location, DateTime startDate, DateTime finishDate)
        {
            var values = new Dictionary<string, object> { ["SQStart"] = startDate.Date, ["SQEnd"] = finishDate.Date.AddDays(1).AddSeconds(-1), ["SQLoc"] = location ?? "" };
            return Query<WSResourceUsageDetailReportTrackingEntity>("SELECT D.strPartNumber AS PartNumber, T.dteJournalDate AS JournalDate, ISNULL(T.lngJourID, 0) AS JourID, T.strSource AS Source, " +
                "ISNULL(D.decQtyIn, 0) - ISNULL(D.decQtyOut, 0) AS Expr1, ISNULL(D.decValueIn, 0) - ISNULL(D.decValueOut, 0) AS Expr2 FROM tblInvTrackingDT D INNER JOIN tblInvTracking T ON T.lngInvTrackID = D.lngInvTrackID " +
                "WHERE T.dteJournalDate BETWEEN @SQStart AND @SQEnd AND (@SQLoc = '' OR D.strLocName = @SQLoc)" + ReportFilter.In("D.strPartNumber", partNumberList, "SQP", values) + " ORDER BY D.strPartNumber, T.dteJournalDate, T.lngInvTrackID", values);
        }
    }
}
