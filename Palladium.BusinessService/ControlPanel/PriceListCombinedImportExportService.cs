using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The combined price list sheet: one row per item (part number, description) and one column
    /// per price list of a dated version (tblPriceListsByDate), the prices kept per stocking unit
    /// in tblInvPrice.
    /// </summary>
    public class PriceListCombinedImportExportService : ServiceBase
    {
        /// <summary>The prices of the versions that run within the dates.</summary>
        public IEnumerable<PriceListEntity> GetCombinedPriceList(DateTime startDate, DateTime endDate)
        {
            return Query<PriceListEntity>("SELECT P.uidPriceBasedID, P.strPartNumber, P.strPricelist, I.strDesc AS [Desc], I.strBarCode, I.decSellFromStock, P.decSelling, P.decEstLocalCost, P.decEstImportCost FROM tblInvPrice P " +
                "INNER JOIN tblPriceListsByDate B ON B.uidPriceBasedID = P.uidPriceBasedID INNER JOIN tblInv I ON I.strPartNumber = P.strPartNumber WHERE B.dteStartDate >= @SQStart AND ISNULL(B.dteFinishDate, B.dteStartDate) <= @SQEnd ORDER BY P.strPartNumber, P.strPricelist",
                new { SQStart = startDate, SQEnd = endDate });
        }

        public IEnumerable<PriceListsByDateEntity> GetPriceListByDate() => new PriceListImportExportService().GetPriceListsByDate();

        public IEnumerable<InventoryEntity> GetInvetoryListForCombinedPriceList() =>
            Query<InventoryEntity>("SELECT strPartNumber, strDesc AS Description, decSellFromStock FROM tblInv ORDER BY strPartNumber");

        /// <summary>The prices of the item (of every item when none is named) in every dated version.</summary>
        public IEnumerable<InvPriceEntity> GetPriceListByPartNumber(string partnumber)
        {
            return Query<InvPriceEntity>("SELECT P.strPartNumber, I.strDesc AS PartDescription, P.strPricelist, P.uidPriceBasedID, P.decSelling, B.dteStartDate, B.dteFinishDate AS EndDate, ISNULL((SELECT TOP 1 L.intPricelistType FROM tblPricelists L WHERE L.strPricelist = P.strPricelist), 0) AS PriceListType " +
                "FROM tblInvPrice P INNER JOIN tblPriceListsByDate B ON B.uidPriceBasedID = P.uidPriceBasedID INNER JOIN tblInv I ON I.strPartNumber = P.strPartNumber WHERE ISNULL(@SQPart, '') = '' OR P.strPartNumber = @SQPart ORDER BY P.strPartNumber, P.strPricelist",
                new { SQPart = partnumber });
        }

        /// <summary>The whole sheet into the versions of the selected dates: the number of prices kept.</summary>
        public int ImportCombinedPriceList(ImportCombinedPriceListEntity combinedPriceListEntity)
        {
            DataTable sheet = combinedPriceListEntity.CombinedPriceListEntityExcel;
            var dates = combinedPriceListEntity.PriceListsByDate;
            int count = 0;
            if (sheet == null || dates == null) return 0;
            foreach (PriceListsByDateEntity version in GetPriceListByDate())
            {
                if (version.StartDate != dates.StartDate || version.FinishDate != dates.FinishDate || !sheet.Columns.Contains(version.PriceList ?? string.Empty) || sheet.Columns.IndexOf(version.PriceList) < 2) continue;
                foreach (DataRow row in sheet.Rows)
                    count += ImportCombinedPriceList(combinedPriceListEntity, row, version.PriceList, version.PriceBasedID);
            }
            return count;
        }

        /// <summary>
        /// One item's price (the row's first column is the part number) in the price list's column:
        /// 1 when kept, 0 when the cell holds no number or the item does not exist. A price per
        /// selling unit is kept times the item's selling units per stocking unit.
        /// </summary>
        public int ImportCombinedPriceList(ImportCombinedPriceListEntity combinedPriceListEntity, DataRow PriceListRow, string PriceList, Guid priceBaseId)
        {
            string partNumber = Convert.ToString(PriceListRow[0]);
            if (string.IsNullOrEmpty(partNumber) || !decimal.TryParse(Convert.ToString(PriceListRow[PriceList], CultureInfo.CurrentCulture), NumberStyles.Number, CultureInfo.CurrentCulture, out decimal price))
                return 0;
            using (var db = Open(true))
            {
                decimal? factor = db.Scalar<decimal?>("SELECT ISNULL(decSellFromStock, 0) FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = partNumber });
                if (factor == null) return 0;
                var key = new { SQPart = partNumber, SQPricelist = PriceList, SQID = priceBaseId, SQSelling = combinedPriceListEntity.PriceUnit == "Selling" && factor > 0 ? price * factor.Value : price };
                if (db.Execute("UPDATE tblInvPrice SET decSelling = @SQSelling, dteLastUpdated = GETDATE() WHERE strPartNumber = @SQPart AND strPricelist = @SQPricelist AND uidPriceBasedID = @SQID", key) == 0)
                    db.Execute("INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling, dteLastUpdated) VALUES (@SQID, @SQPart, @SQPricelist, @SQSelling, GETDATE())", key);
                db.Commit();
            }
            return 1;
        }
    }
}
