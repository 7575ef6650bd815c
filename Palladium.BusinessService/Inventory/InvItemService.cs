using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>
    /// The inventory items (tblInv) with their stock per location (tblInvExt over tblInvLoc): the
    /// item list, barcodes, the cost updater, forecasting of minimum and maximum levels.
    /// </summary>
    public class InvItemService : ServiceBase
    {
        private const string Map = "strDesc=Description,strBarCode=BarCode,strBarCode2=BarCode2";

        /// <summary>
        /// The items the user may see: those of a category secured to nobody or to the user
        /// (tblInvCatSec); in dealer tools mode all of them.
        /// </summary>
        public IEnumerable<InventoryEntity> GetGridInventoryMaster(bool dealerToolsMode, string userName)
        {
            return Query<InventoryEntity>("SELECT * FROM tblInv WHERE @SQAll = 1 OR NOT EXISTS (SELECT 1 FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInv.strCategory) " +
                "OR EXISTS (SELECT 1 FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInv.strCategory AND tblInvCatSec.strUserName = @SQUserName) ORDER BY strPartNumber",
                new { SQAll = dealerToolsMode, SQUserName = userName ?? string.Empty }, Map);
        }

        /// <summary>The item's stock at each of its locations: the location's kind, the account set and the stock value.</summary>
        public IEnumerable<InventoryLocationEntity> GetInventoryLocationDetails(string partNumber)
        {
            return Query<InventoryLocationEntity>("SELECT L.strLocName AS LocationName, L.intType AS [Type], L.bitCustSale, L.bitCustReturn, L.bitVendReceive, L.bitVendReturn, L.strDesc AS Description, E.bitDefault, E.strAcctSet, E.decValue AS [Value] " +
                "FROM tblInvExt E INNER JOIN tblInvLoc L ON L.strLocName = E.strLocName WHERE E.strPartNumber = @SQPartNumber ORDER BY L.strLocName", new { SQPartNumber = partNumber });
        }

        /// <summary>Gives the item the barcode: as its second barcode when it has one already (isBarcodeSelected), else as its barcode.</summary>
        public string UpdateBarcode(string barcode, string partNumber, bool isBarcodeSelected)
        {
            string sql = isBarcodeSelected ? "UPDATE tblInv SET strBarCode2 = @SQBarCode WHERE strPartNumber = @SQPartNumber" : "UPDATE tblInv SET strBarCode = @SQBarCode WHERE strPartNumber = @SQPartNumber";
            if (Execute(sql, new { SQBarCode = barcode, SQPartNumber = partNumber }) == 0)
                throw new InvalidOperationException("The item " + partNumber + " does not exist.");
            return Success;
        }

        /// <summary>The active stock items with the cost their purchase orders take (decCostOnPO) as the new buying cost.</summary>
        public IEnumerable<InvCostUpdaterCustomEntity> GetInvCostUpdaterData()
        {
            return Query<InvCostUpdaterCustomEntity>("SELECT strPartNumber, strDesc AS PartDescription, decCostOnPO AS NewBuy FROM tblInv WHERE ISNULL(bitInactive, 0) = 0 AND ISNULL(blnService, 0) = 0 ORDER BY strPartNumber");
        }

        public string UpdateInvCostData(IEnumerable<InvCostUpdaterCustomEntity> invCostDataList)
        {
            using (var db = Open(true))
            {
                foreach (var item in invCostDataList)
                    db.Execute("UPDATE tblInv SET decCostOnPO = @SQNewBuy, dteLastUpdated = GETDATE() WHERE strPartNumber = @SQPartNumber", new { SQNewBuy = item.NewBuy, SQPartNumber = item.PartNumber });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// The items (of the category, when one is given) with what went out of stock between the
        /// dates (tblInvTrackingDT over the company, or at the location), their lead time and
        /// their minimum and maximum levels over the company and at the location.
        /// </summary>
        public IEnumerable<LoadInvForeCastingCustomEntity> LoadInvForecastingData(GetInvForecastingSetEntity getInvForecastingSetEntity)
        {
            return Query<LoadInvForeCastingCustomEntity>("SELECT I.strPartNumber, I.strDesc AS Description, CAST(I.decMinimumLevel AS nvarchar(50)) AS MinimumLevel, CAST(I.decMaxLevel AS nvarchar(50)) AS MaxLevel, " +
                "CAST(E.decMinimumLevel AS nvarchar(50)) AS tblInvExt_decMinimumLevel, CAST(E.decMaxLevel AS nvarchar(50)) AS tblInvExt_decMaxLevel, " +
                "(SELECT ISNULL(SUM(D.decQtyOut), 0) FROM tblInvTrackingDT D INNER JOIN tblInvTracking T ON T.lngInvTrackID = D.lngInvTrackID WHERE D.strPartNumber = I.strPartNumber " +
                "AND (@SQCompany = 1 OR D.strLocName = @SQLocation) AND T.dteJournalDate BETWEEN @SQStart AND @SQFinish) AS Qty " +
                "FROM tblInv I LEFT JOIN tblInvExt E ON E.strPartNumber = I.strPartNumber AND E.strLocName = @SQLocation " +
                "WHERE ISNULL(I.bitInactive, 0) = 0 AND ISNULL(I.blnService, 0) = 0 AND (ISNULL(@SQCategory, '') = '' OR I.strCategory = @SQCategory) AND (@SQCompany = 1 OR E.strPartNumber IS NOT NULL) ORDER BY I.strDesc",
                new { SQCompany = getInvForecastingSetEntity.IsCompanyChecked, SQLocation = getInvForecastingSetEntity.Location ?? string.Empty, SQStart = getInvForecastingSetEntity.StartDate, SQFinish = getInvForecastingSetEntity.FinishDate, SQCategory = getInvForecastingSetEntity.Category });
        }

        /// <summary>Saves the suggested levels of the ticked rows: on the item over the company, else at the row's location.</summary>
        public string UpdateForecastingInformation(IEnumerable<LoadInvForeCastingCustomEntity> invForeCastingDataList)
        {
            using (var db = Open(true))
            {
                foreach (var row in invForeCastingDataList.Where(r => r.SelectAll))
                {
                    var values = new { SQMin = row.DisplayNewMinimunLevel, SQMax = row.DisplayNewMaxQty, SQPartNumber = row.PartNumber, SQLocation = row.Location ?? string.Empty };
                    if (row.IsCompanyChecked)
                        db.Execute("UPDATE tblInv SET decMinimumLevel = @SQMin, decMaxLevel = @SQMax WHERE strPartNumber = @SQPartNumber", values);
                    else
                        db.Execute("UPDATE tblInvExt SET decMinimumLevel = @SQMin, decMaxLevel = @SQMax WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocation", values);
                }
                db.Commit();
            }
            return Success;
        }

        /// <summary>The item's stock over the company, or at the location.</summary>
        public WarehouseDetailCustomEntity GetWarehouseData(bool IsCompanyChecked, string partNumber, string locationName)
        {
            return Single<WarehouseDetailCustomEntity>("SELECT ISNULL(SUM(decAvail), 0) AS Available, CAST(ISNULL(SUM(decAlloc), 0) AS nvarchar(50)) AS Allocated, ISNULL(SUM(decOnHand), 0) AS OnHand, CAST(ISNULL(SUM(decOnOrder), 0) AS nvarchar(50)) AS OnOrder " +
                "FROM tblInvExt WHERE strPartNumber = @SQPartNumber AND (@SQCompany = 1 OR strLocName = @SQLocation)", new { SQPartNumber = partNumber, SQCompany = IsCompanyChecked, SQLocation = locationName ?? string.Empty });
        }

        /// <summary>The module's optional line fields (tblOptLineFields) with the values their lists offer (tblOptLineFieldLists).</summary>
        public IEnumerable<OptFieldValueEntity> GetWebtoreAttributesOptFields(bool isEdit, string partNumber, int Module)
        {
            using (var db = Open())
            {
                var fields = db.Query<OptFieldValueEntity>("SELECT strField, strCaption, bitMandatory, intType, strValue FROM tblOptLineFields WHERE intModule = @SQModule ORDER BY strField", new { SQModule = Module });
                foreach (var field in fields)
                    field.ListValues = db.Values<string>("SELECT strValue FROM tblOptLineFieldLists WHERE intModule = @SQModule AND strField = @SQField ORDER BY strValue", new { SQModule = Module, SQField = field.Field });
                return fields;
            }
        }
    }
}
