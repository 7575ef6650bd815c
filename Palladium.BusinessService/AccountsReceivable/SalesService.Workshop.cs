using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>What the workshop quotation/job screen reads of an inventory item.</summary>
    public partial class SalesService
    {
        /// <summary>True when the item may only go on a job once approved (tblInv.bitRequireApproval).</summary>
        public bool GetApprovalForInventory(string partNumber) =>
            Scalar<bool?>("SELECT ISNULL(bitRequireApproval, 0) FROM tblInv WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = partNumber }) ?? false;

        /// <summary>
        /// The item's defaults for a workshop line: price on the REGULAR price list (001's default list),
        /// its default location (its tblInvExt row marked default) with what is available there, the cost as the sales
        /// lines work gross profit (company options intGPCalcLPP/intGPCalcInvLevel), its overriding tax
        /// code (tblInvItemTax), dimensions required on sales (bitDimProSales), serial tracking and type
        /// (11 buy-out). Null when no item has that number.
        /// </summary>
        public InventoryDefaultsEntity DefaultInventoryInformation(string partNumber)
        {
            var item = Single<InventoryDefaultsEntity>("SELECT strPartNumber AS PartNo, ISNULL(bitDimProSales, 0) AS DimensionsRequired, ISNULL((SELECT TOP 1 x.strLocName FROM tblInvExt x WHERE x.strPartNumber = tblInv.strPartNumber AND x.bitDefault = 1), '') AS LocationName, " +
                "CAST(ISNULL(intType, 0) AS nvarchar(10)) AS InventoryType, ISNULL(bitInvSerialType, 0) AS IsInventorySerial, CAST(CASE WHEN intType = 11 THEN 1 ELSE 0 END AS bit) AS IsBuyOutItem, " +
                "(SELECT TOP 1 strOverridingTaxCode FROM tblInvItemTax T WHERE T.strPartNumber = tblInv.strPartNumber AND ISNULL(T.bitOverrideTax, 0) = 1) AS TaxCode " +
                "FROM tblInv WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = partNumber });
            if (item == null) return null;
            var options = Single<CoOptEntity>("SELECT TOP 1 ISNULL(intGPCalcLPP, 0) AS GPCalcLPP, ISNULL(intGPCalcInvLevel, 0) AS GPCalcInvLevel FROM tblCoOpts");
            InvEntity inv = new CommonService().GetInventoryData(new InventoryDataEntity { Part = item.PartNo, PriceList = "REGULAR", CalcLPP = options?.GPCalcLPP ?? 0, CalcInvLevel = options?.GPCalcInvLevel ?? 0, InvLocation = item.LocationName });
            if (inv != null)
            {
                item.Price = inv.Selling;
                item.StockQuantity = inv.SumAvail;
                item.CostPrice = inv.GPCalc;
            }
            return item;
        }
    }
}
