/*
 * Loads the data for each tab of the inventory browser for one part number, each method running a
 * single parameterised query through the ServiceBase helpers Query, Single or Table. The SQL
 * aliases columns to the entity's property names. The methods share no state, so the tabs can load
 * in any order. The quote, order, invoice, purchase and BOM tabs all reuse
 * InvSalesQuoteTabCustomEntity and copy one date into Date, JournalDate and OrderDate. An optional
 * customer or vendor filter passed as null or empty returns rows for everyone.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>
    /// The inventory browser's tabs for one item: its price lists, locations, details, quotes,
    /// orders, sales and purchases, stock age, transactions, profit, sales targets and the bills of
    /// materials that use it.
    /// </summary>
    public class BrowserInvService : ServiceBase
    {
        /// <summary>
        /// A price row with no selling price reads as 0.
        /// </summary>
        public IEnumerable<PriceListInfoEntity> GetPriceListInfo(string partNumber)
        {
            return Query<PriceListInfoEntity>("SELECT strPricelist AS PriceList, ISNULL(decSelling, 0) AS Price FROM tblInvPrice WHERE strPartNumber = @SQPart ORDER BY strPricelist", new { SQPart = partNumber });
        }

        /// <summary>The item's stock at each location, with how many users the location is limited to (Access) and the user's own access.</summary>
        public IEnumerable<InvLocationTabCustomEntity> GetLocationDataForBrowserInv(string partNumber, string username)
        {
            // Access counts the location's tblInvLocSec rows, so 0 means the location is open to
            // everyone. UserName is the user's own name when they are on that list; otherwise it
            // is null, because MAX over no rows gives NULL. The LEFT JOIN keeps stock at a
            // location missing from tblInvLoc, with LocationType 0.
            return Query<InvLocationTabCustomEntity>("SELECT E.strLocName AS LocName, ISNULL(L.intType, 0) AS LocationType, ISNULL(E.decValue, 0) AS Value, " +
                "(SELECT COUNT(*) FROM tblInvLocSec S WHERE S.strLocName = E.strLocName) AS Access, (SELECT MAX(S.strUserName) FROM tblInvLocSec S WHERE S.strLocName = E.strLocName AND S.strUserName = @SQUser) AS UserName " +
                "FROM tblInvExt E LEFT JOIN tblInvLoc L ON L.strLocName = E.strLocName WHERE E.strPartNumber = @SQPart ORDER BY E.strLocName", new { SQPart = partNumber, SQUser = username });
        }

        /// <summary>The item's details with its stock totals and the descriptions of its serial type and dimension profile.</summary>
        public InvInfoCustomEntity GetInfoDataForBrowserInv(string partNumber)
        {
            // Each subquery sums over all of the item's tblInvExt rows, and an item with no stock
            // rows gets 0 totals. The dimension profile is reached through the serial type, so an
            // item without a serial type has both descriptions null.
            return Single<InvInfoCustomEntity>("SELECT I.*, T.strDesc AS SerialLotDesc, D.strDescription AS DimensionProfileDesc, " +
                "(SELECT ISNULL(SUM(decOnHand), 0) FROM tblInvExt WHERE strPartNumber = I.strPartNumber) AS SumOnHand, (SELECT ISNULL(SUM(decValue), 0) FROM tblInvExt WHERE strPartNumber = I.strPartNumber) AS SumValue, " +
                "(SELECT ISNULL(SUM(decOnOrder), 0) FROM tblInvExt WHERE strPartNumber = I.strPartNumber) AS SumOnOrder, (SELECT ISNULL(SUM(decAlloc), 0) FROM tblInvExt WHERE strPartNumber = I.strPartNumber) AS SumAlloc " +
                "FROM tblInv I LEFT JOIN tblInvSerialTypes T ON T.strInvSerialType = I.strInvSerialType LEFT JOIN tblDimensionProfiles D ON D.strDimProCode = T.strDimProCode WHERE I.strPartNumber = @SQPart", new { SQPart = partNumber });
        }

        /// <summary>The item's prices on each list with the promotion's dates.</summary>
        public IEnumerable<InvPricelistTabCustomEntity> GetPricelistDataForPricelistTab(string partNumber)
        {
            // The promotional start and finish dates pass through unchanged and may be null.
            return Query<InvPricelistTabCustomEntity>("SELECT strPricelist AS PriceList, ISNULL(decSelling, 0) AS Selling, dtePromotionalStartDate AS StartDate, dtePromotionalEndDate AS FinishDate FROM tblInvPrice WHERE strPartNumber = @SQPart ORDER BY strPricelist",
                new { SQPart = partNumber });
        }

        private IEnumerable<InvSalesQuoteTabCustomEntity> Orders(string partNumber, string customer, int docType)
        {
            return Query<InvSalesQuoteTabCustomEntity>("SELECT H.strOrdDocID AS DocID, H.strCustName AS CustName, H.dteJournalDate AS Date, H.dteJournalDate AS JournalDate, H.dteJournalDate AS OrderDate, H.dteRequired AS RequiredDate, CAST(ISNULL(H.bitCleared, 0) AS bit) AS Cleared, " +
                "ISNULL(L.decQty, 0) AS Qty, CAST(ISNULL(L.decLineTotInc, 0) AS nvarchar(30)) AS TotalInclVat FROM tblOrderDoc H INNER JOIN tblOrderDocDT L ON L.strOrdDocID = H.strOrdDocID " +
                "WHERE L.strPartNumber = @SQPart AND H.intDocType = @SQType AND (@SQCust = '' OR H.strCustName = @SQCust) ORDER BY H.dteJournalDate DESC", new { SQPart = partNumber, SQType = docType, SQCust = customer ?? "" });
        }

        /// <summary>
        /// Quotes are tblOrderDoc documents of type 2.
        /// </summary>
        public IEnumerable<InvSalesQuoteTabCustomEntity> GetSalesQuoteInfoForBrowserInv(string partNumber, string custNumber) => Orders(partNumber, custNumber, 2);

        /// <summary>
        /// Sales orders are tblOrderDoc documents of type 1.
        /// </summary>
        public IEnumerable<InvSalesQuoteTabCustomEntity> GetSalesOrderInfoForBrowserInv(string partNumber, string custNumber) => Orders(partNumber, custNumber, 1);

        /// <summary>The invoice lines of the item (for the customer, when one is named) with their margin in hundredths of a percent.</summary>
        public IEnumerable<InvSalesQuoteTabCustomEntity> GetSalesInfoForBrowserInv(string partNumber, string custNumber)
        {
            // MarginPer is (exclusive total − COGS) / exclusive total × 10000, rounded to a whole
            // number. For example, a line of 200 with COGS 150 gives 50 / 200 × 10000 = 2500,
            // which is 25.00%. A line with a zero or missing exclusive total gets 0, so the
            // division is never by zero.
            return Query<InvSalesQuoteTabCustomEntity>("SELECT H.strInvDocID AS DocID, H.strCustName AS CustName, H.dteJournalDate AS Date, H.dteJournalDate AS JournalDate, H.dteJournalDate AS OrderDate, ISNULL(L.decQty, 0) AS Qty, " +
                "CAST(ISNULL(L.decLineTotInc, 0) AS nvarchar(30)) AS TotalInclVat, CASE WHEN ISNULL(L.decLineTotExc, 0) = 0 THEN 0 ELSE ROUND((L.decLineTotExc - ISNULL(L.decCOGS, 0)) / L.decLineTotExc * 10000, 0) END AS MarginPer " +
                "FROM tblInvoiceDoc H INNER JOIN tblInvoiceDocDT L ON L.strInvDocID = H.strInvDocID WHERE L.strPartNumber = @SQPart AND (@SQCust = '' OR H.strCustName = @SQCust) ORDER BY H.dteJournalDate DESC",
                new { SQPart = partNumber, SQCust = custNumber ?? "" });
        }

        /// <summary>The goods received of the item (from the vendor, when one is named).</summary>
        public IEnumerable<InvSalesQuoteTabCustomEntity> GetPurchaseInfoForBrowserInv(string partNumber, string vendNumber)
        {
            // Qty is the stock quantity received. The inclusive total is built from the exclusive
            // total plus tax and returned as text.
            return Query<InvSalesQuoteTabCustomEntity>("SELECT H.strOrdPGDocID AS DocID, H.strVendName AS VendName, H.dteJournalDate AS Date, H.dteJournalDate AS JournalDate, H.dteJournalDate AS OrderDate, CAST(ISNULL(H.bitCleared, 0) AS bit) AS Cleared, ISNULL(L.decStockQty, 0) AS Qty, " +
                "CAST(ISNULL(L.decLineTotExc, 0) + ISNULL(L.decLineTaxAmt, 0) AS nvarchar(30)) AS TotalInclVat FROM tblOrderDocPG H INNER JOIN tblOrderDocPGDT L ON L.strOrdPGDocID = H.strOrdPGDocID " +
                "WHERE L.strPartNumber = @SQPart AND (@SQVend = '' OR H.strVendName = @SQVend) ORDER BY H.dteJournalDate DESC", new { SQPart = partNumber, SQVend = vendNumber ?? "" });
        }

        /// <summary>The purchase orders of the item (to the vendor, when one is named).</summary>
        public IEnumerable<InvSalesQuoteTabCustomEntity> GetPurchaseOrdersInfoForBrowserInv(string partNumber, string vendNumber)
        {
            // Same shape as the goods-received tab, read from tblOrderDocP. It adds the required
            // date.
            return Query<InvSalesQuoteTabCustomEntity>("SELECT H.strOrdPDocID AS DocID, H.strVendName AS VendName, H.dteJournalDate AS Date, H.dteJournalDate AS JournalDate, H.dteJournalDate AS OrderDate, H.dteRequired AS RequiredDate, CAST(ISNULL(H.bitCleared, 0) AS bit) AS Cleared, " +
                "ISNULL(L.decStockQty, 0) AS Qty, CAST(ISNULL(L.decLineTotExc, 0) + ISNULL(L.decLineTaxAmt, 0) AS nvarchar(30)) AS TotalInclVat FROM tblOrderDocP H INNER JOIN tblOrderDocPDT L ON L.strOrdPDocID = H.strOrdPDocID " +
                "WHERE L.strPartNumber = @SQPart AND (@SQVend = '' OR H.strVendName = @SQVend) ORDER BY H.dteJournalDate DESC", new { SQPart = partNumber, SQVend = vendNumber ?? "" });
        }

        /// <summary>The stock the item took in up to the date, day by day, at the locations the user may see; the browser ages it.</summary>
        public IEnumerable<InvStockAgeTabCustomEntity> GetStockAgeInfoForBrowserInv(string partNumber, string userName, DateTime toDate)
        {
            // Only receipts (decQtyIn > 0) count. They are summed per journal date. The end date
            // becomes the last second of its day, so a toDate at any time includes that whole day.
            // A location counts when it has no tblInvLocSec rows or lists the user, the same rule
            // the location picker uses.
            return Query<InvStockAgeTabCustomEntity>("SELECT T.dteJournalDate AS JournalDate, ISNULL(SUM(D.decQtyIn), 0) AS SumQty, ISNULL(SUM(D.decValueIn), 0) AS SumValue FROM tblInvTrackingDT D INNER JOIN tblInvTracking T ON T.lngInvTrackID = D.lngInvTrackID " +
                "WHERE D.strPartNumber = @SQPart AND ISNULL(D.decQtyIn, 0) > 0 AND T.dteJournalDate <= @SQTo AND (NOT EXISTS (SELECT 1 FROM tblInvLocSec S WHERE S.strLocName = D.strLocName) OR EXISTS (SELECT 1 FROM tblInvLocSec S WHERE S.strLocName = D.strLocName AND S.strUserName = @SQUser)) " +
                "GROUP BY T.dteJournalDate ORDER BY T.dteJournalDate DESC", new { SQPart = partNumber, SQTo = toDate.Date.AddDays(1).AddSeconds(-1), SQUser = userName });
        }

        /// <summary>The item's stock movements: date, document and module, latest first.</summary>
        public IEnumerable<InvTransactionTabCustomEntity> GetTransactionInfoForBrowserInv(string partNumber)
        {
            // Qty is quantity in minus quantity out, so issues come out negative. Movements on the
            // same date are ordered by tracking ID, highest first.
            return Query<InvTransactionTabCustomEntity>("SELECT T.dteJournalDate AS Date, T.strSource AS Document, ISNULL(T.intModule, 0) AS Module, D.strLocName AS LocName, " +
                "ISNULL(D.decQtyIn, 0) - ISNULL(D.decQtyOut, 0) AS Qty FROM tblInvTrackingDT D INNER JOIN tblInvTracking T ON T.lngInvTrackID = D.lngInvTrackID WHERE D.strPartNumber = @SQPart ORDER BY T.dteJournalDate DESC, T.lngInvTrackID DESC",
                new { SQPart = partNumber });
        }

        /// <summary>The item's gross profit on its sales, in hundredths of a percent as the browser divides it.</summary>
        public IEnumerable<InvProfitInfoTabCustomEntity> GetProfitInfoForBrowserInv(string partNumber)
        {
            // An aggregate without GROUP BY always returns exactly one row, even when the item has
            // no invoice lines, so Rows[0] exists and both sums are at least 0.
            var sales = Table("SELECT ISNULL(SUM(decLineTotExc), 0) AS decSold, ISNULL(SUM(decCOGS), 0) AS decCost FROM tblInvoiceDocDT WHERE strPartNumber = @SQPart", new { SQPart = partNumber }).Rows[0];
            decimal sold = Convert.ToDecimal(sales["decSold"]), cost = Convert.ToDecimal(sales["decCost"]);
            // Returns one row. For example, sales of 400 at a cost of 300 give 100 / 400 × 10000 =
            // 2500.00. When nothing was sold the result is 0, which avoids a division by zero.
            return new List<InvProfitInfoTabCustomEntity> { new InvProfitInfoTabCustomEntity { GrossProfitPercentage = sold == 0 ? 0 : Math.Round((sold - cost) / sold * 10000, 2) } };
        }

        /// <summary>The item's sales targets by period (tblInvT).</summary>
        public IEnumerable<InvTargetsTabCustomEntity> GetTargetsInfoForBrowserInv(string partNumber)
        {
            // Returns no row when the item has no tblInvT record, and a period with no target
            // comes back as null.
            return Query<InvTargetsTabCustomEntity>("SELECT decPeriod1 AS Period1, decPeriod2 AS Period2, decPeriod3 AS Period3, decPeriod4 AS Period4, decPeriod5 AS Period5, decPeriod6 AS Period6, decPeriod7 AS Period7, decPeriod8 AS Period8, " +
                "decPeriod9 AS Period9, decPeriod10 AS Period10, decPeriod11 AS Period11, decPeriod12 AS Period12 FROM tblInvT WHERE strPartNumber = @SQPart", new { SQPart = partNumber });
        }

        /// <summary>The bills of materials the item is a component of.</summary>
        public IEnumerable<InvSalesQuoteTabCustomEntity> GetBOMInfoForBrowserInv(string partNumber)
        {
            // Lists every BOM that has the item among its components. DocID carries the BOM's own
            // part number, Date holds the revision date, and Qty is the component quantity on that
            // BOM.
            return Query<InvSalesQuoteTabCustomEntity>("SELECT B.strPartNumber AS DocID, B.strDesc AS Description, B.dteRevDate AS Date, B.dteRevDate AS JournalDate, ISNULL(C.decQty, 0) AS Qty FROM tblManBOM B INNER JOIN tblManBOMCompInv C ON C.lngManBOMID = B.lngManBOMID " +
                "WHERE C.strPartNumber = @SQPart ORDER BY B.strPartNumber", new { SQPart = partNumber });
        }
    }
}
