/*
 * Builds one line query for each document source the search asks for. Each query runs with the
 * same parameter object, and the results are joined source after source. Purchase views always
 * read purchase order lines. Sales views read invoices, orders, quotes or freehand quotes
 * according to the three bookmark kinds.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>
    /// Copying lines from other documents: the lines of the sales invoices (kind 1, tblInvoiceDocDT),
    /// sales orders (2) and quotes (3) (tblOrderDocDT), freehand quotes (7, tblOrderDocQDT) or, in the
    /// purchase views, purchase orders (tblOrderDocPDT) journal dated in the range, for the customer
    /// or vendor named, matching the search text, of the one document asked for (InvDocID) and
    /// bookmarked ones only when bookmarks are asked for.
    /// </summary>
    public class PurchasesCopySOService : ServiceBase
    {
        public IEnumerable<PurchasesCopySOSearchGetEntity> GetPurchasesCopySOSearch(PurchasesCopySOSearchSetEntity purchasesCopySOSearchSetEntity)
        {
            var set = purchasesCopySOSearchSetEntity;
            var view = (TranType)set.ViewType;
            // Any other view type counts as a sales view.
            bool purchase = view == TranType.PI || view == TranType.PD || view == TranType.PQ || view == TranType.PB;
            // Zero kinds are dropped in sales views, and Distinct stops a source being queried
            // twice. Kinds 1, 0, 1 give [1], so only invoice lines are read. In purchase views the
            // list is not used.
            var kinds = new[] { set.BookmarkType1, set.BookmarkType2, set.BookmarkType3 }.Where(k => k != 0 || purchase).Distinct().ToList();
            var parts = new List<string>();
            // Composes the SELECT for one line/header pair. Name, document and search filters are
            // added only when those fields are non-empty. The bookmark filter applies only where
            // bookmark is true.
            string Lines(string lines, string header, string key, string name, string where, bool bookmark) =>
                "SELECT L.strPartNumber AS PartNumber, L.strPartDesc AS PartDesc, ISNULL(L.decQty, 0) AS Qty, ISNULL(L.decPriceEaExc, 0) AS PriceEaExc, ISNULL(L.decLineTotInc, 0) AS LineTotInc, ISNULL(L.decLineTaxAmt, 0) AS LineTaxAmt, " +
                "L.strTaxCode AS TaxCode, " + (lines == "tblOrderDocQDT" ? "NULL" : "L.strLocation") + " AS Location, H." + key + " AS InvOrdDocID, H.dteJournalDate AS DocDate " +
                "FROM " + lines + " L INNER JOIN " + header + " H ON H." + key + " = L." + key + " WHERE " + where + " AND H.dteJournalDate BETWEEN @SQStart AND @SQEnd" +
                (string.IsNullOrEmpty(set.Name) ? "" : " AND H." + name + " = @SQName") + (string.IsNullOrEmpty(set.InvDocID) ? "" : " AND H." + key + " = @SQDoc") + (set.IsBookmark && bookmark ? " AND H.bitBookmark = 1" : "") +
                (string.IsNullOrEmpty(set.Search) ? "" : " AND (H." + key + " LIKE @SQSearch OR L.strPartNumber LIKE @SQSearch OR L.strPartDesc LIKE @SQSearch)");
            if (purchase)
                parts.Add(Lines("tblOrderDocPDT", "tblOrderDocP", "strOrdPDocID", "strVendName", "1 = 1", false));
            else
            {
                // Invoices whose number starts with CN are left out.
                if (kinds.Contains(1)) parts.Add(Lines("tblInvoiceDocDT", "tblInvoiceDoc", "strInvDocID", "strCustName", "H.strInvDocID NOT LIKE 'CN%'", true));
                // Sales orders and quotes share tblOrderDoc and are told apart by intDocType 1 and
                // 2.
                if (kinds.Contains(2)) parts.Add(Lines("tblOrderDocDT", "tblOrderDoc", "strOrdDocID", "strCustName", "H.intDocType = 1", true));
                if (kinds.Contains(3)) parts.Add(Lines("tblOrderDocDT", "tblOrderDoc", "strOrdDocID", "strCustName", "H.intDocType = 2", true));
                if (kinds.Contains(7)) parts.Add(Lines("tblOrderDocQDT", "tblOrderDocQ", "strOrdDocID", "strSoldTo", "1 = 1", false));
            }
            // When no source is chosen, no query runs.
            if (parts.Count == 0) return new List<PurchasesCopySOSearchGetEntity>();
            // With no start date, the start becomes 1 January 1753 (MinValue plus 1752 years), the
            // earliest SQL Server datetime. An unset end date means no upper bound. Otherwise the
            // end is moved to 23:59:59 of that day so the whole day matches. Search text is
            // wrapped in % to match anywhere.
            var values = new { SQStart = (set.StartDate ?? DateTime.MinValue.AddYears(1752)).Date, SQEnd = (set.EndDate == DateTime.MinValue ? DateTime.MaxValue.Date : set.EndDate.Date.AddDays(1).AddSeconds(-1)), SQName = set.Name, SQDoc = set.InvDocID, SQSearch = "%" + set.Search + "%" };
            // Each source is sorted on its own, latest first, then by line. The results are
            // concatenated, not merged, so invoice lines come before order, quote and freehand
            // quote lines.
            return parts.SelectMany(sql => Query<PurchasesCopySOSearchGetEntity>(sql + " ORDER BY H.dteJournalDate DESC, L.intLineNo", values)).ToList();
        }
    }
}
