using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Exporting and importing a price list's prices (tblInvPrice) for one of its dated versions
    /// (tblPriceListsByDate), the items found by part number or bar code; a price is kept per stocking unit.
    /// </summary>
    public class PriceListImportExportService : ServiceBase
    {
        public IEnumerable<string> GetAvailablePriceList() => Values<string>("SELECT DISTINCT strPricelist FROM tblPricelists WHERE strPricelist IS NOT NULL ORDER BY strPricelist");

        public IEnumerable<PriceListsByDateEntity> GetPriceListsByDate() =>
            Query<PriceListsByDateEntity>("SELECT uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate FROM tblPriceListsByDate WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strPricelist, dteStartDate");

        /// <summary>The price list's prices in the dated version, with each item's description, bar code and selling units per stocking unit.</summary>
        public IEnumerable<PriceListEntity> GetPriceList(string priceBasedId, string priceList)
        {
            return Query<PriceListEntity>("SELECT P.uidPriceBasedID, P.strPartNumber, P.strPricelist, I.strDesc AS [Desc], I.strBarCode, I.decSellFromStock, P.decSelling, P.decEstLocalCost, P.decEstImportCost, P.bitPromotionalPricing AS IsPromotionalPricing, " +
                "P.dtePromotionalStartDate, P.dtePromotionalEndDate, P.decPromotionalPrice FROM tblInvPrice P INNER JOIN tblInv I ON I.strPartNumber = P.strPartNumber WHERE P.strPricelist = @SQPricelist AND P.uidPriceBasedID = @SQID ORDER BY P.strPartNumber",
                new { SQPricelist = priceList, SQID = Guid.Parse(priceBasedId) });
        }

        public string ImportPriceList(List<PriceListEntity> priceListEntity, PriceListsByDateEntity pricelistsByDate, string selectedPriceList, string match, string priceUnit, bool ignoreMatchError, bool isSelling, bool isAllPricelists, bool isEstimatedCost)
        {
            int count = 0;
            foreach (PriceListEntity row in priceListEntity)
                if (ImportPriceList(row, pricelistsByDate, selectedPriceList, match, priceUnit, ignoreMatchError, isSelling, isAllPricelists, isEstimatedCost, count + 1).StartsWith(Success))
                    count++;
            return "Success: " + count;
        }

        /// <summary>
        /// One row's prices into the selected price list (every price list of the dated version with
        /// isAllPricelists): the price, kept per stocking unit (a price per selling unit times the
        /// item's selling units per stocking unit), when isSelling, the estimated costs when isEstimatedCost.
        /// "Success: 1" added, "Success: 0" updated; an item not found is skipped ("Success: 0")
        /// with ignoreMatchError, else refused with InventoryNotFoundException.
        /// </summary>
        public string ImportPriceList(PriceListEntity priceListEntity, PriceListsByDateEntity pricelistsByDate, string selectedPriceList, string match, string priceUnit, bool ignoreMatchError, bool isSelling, bool isAllPricelists, bool isEstimatedCost, int importResult)
        {
            var row = priceListEntity;
            bool byBarCode = match == "Bar Code";
            using (var db = Open(true))
            {
                var item = db.Table("SELECT strPartNumber, ISNULL(decSellFromStock, 0) AS decSellFromStock FROM tblInv WHERE " + (byBarCode ? "strBarCode = @SQKey" : "strPartNumber = @SQKey"), new { SQKey = byBarCode ? row.BarCode : row.PartNumber });
                if (item.Rows.Count == 0)
                {
                    if (ignoreMatchError) return "Success: 0";
                    throw new NorreLio.Palladium.Common.Settings.InventoryNotFoundException("Row " + importResult + ": the item " + (byBarCode ? row.BarCode : row.PartNumber) + " does not exist.");
                }
                string partNumber = (string)item.Rows[0]["strPartNumber"];
                decimal factor = Convert.ToDecimal(item.Rows[0]["decSellFromStock"]);
                decimal selling = priceUnit == "Selling" && factor > 0 ? row.Selling * factor : row.Selling;
                Guid id = pricelistsByDate?.PriceBasedID ?? row.PriceBasedID;
                List<string> lists = isAllPricelists
                    ? db.Values<string>("SELECT DISTINCT strPricelist FROM tblPriceListsByDate WHERE uidPriceBasedID = @SQID AND strPricelist IS NOT NULL", new { SQID = id })
                    : new List<string> { selectedPriceList };
                bool added = false;
                foreach (string list in lists)
                {
                    var key = new Dictionary<string, object> { ["SQPart"] = partNumber, ["SQPricelist"] = list, ["SQID"] = id, ["SQSelling"] = selling, ["SQLocal"] = row.EstLocalCost, ["SQImport"] = row.EstImportCost };
                    string set = "dteLastUpdated = GETDATE()" + (isSelling ? ", decSelling = @SQSelling" : "") + (isEstimatedCost ? ", decEstLocalCost = @SQLocal, decEstImportCost = @SQImport" : "");
                    if (db.Execute("UPDATE tblInvPrice SET " + set + " WHERE strPartNumber = @SQPart AND strPricelist = @SQPricelist AND uidPriceBasedID = @SQID", key) > 0) continue;
                    db.Execute("INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling, decEstLocalCost, decEstImportCost, dteLastUpdated) VALUES (@SQID, @SQPart, @SQPricelist, " +
                        (isSelling ? "@SQSelling" : "0") + ", " + (isEstimatedCost ? "@SQLocal, @SQImport" : "0, 0") + ", GETDATE())", key);
                    added = true;
                }
                db.Commit();
                return "Success: " + (added ? "1" : "0");
            }
        }

        /// <summary>Whether the price list is of the type and follows another one (a linked child list).</summary>
        public bool IsChildPricelist(string pricelist, int type) =>
            Scalar<int>("SELECT COUNT(*) FROM tblPricelists WHERE strPricelist = @SQPricelist AND intPricelistType = @SQType AND uidLinkPricelistId IS NOT NULL", new { SQPricelist = pricelist, SQType = type }) > 0;
    }
}
