// 012's SalesDB on its local path, as the workshop job screen takes an inventory item onto a line: the
// item's defaults (REGULAR price, default location and what is available there, cost, overriding tax
// code, buy-out kind) and whether it needs approval before it may go on a job.
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.Repository.Workshop
{
    [Collection("SqlServer")]
    public class WorkshopItemDefaultsRepositoryTests
    {
        public WorkshopItemDefaultsRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblCoOpts (intGPCalcLPP, intGPCalcInvLevel) VALUES (1, 0);" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, decLastPPUnit, bitDimProSales, bitRequireApproval) VALUES ('PUMP', 'Pump', 11, 40, 1, 1), ('OIL', 'Oil', 1, 5, 0, 0);" +
                "INSERT INTO tblInvPrice (strPartNumber, strPricelist, decSelling, uidPriceBasedID) VALUES ('PUMP', 'REGULAR', 99, '00000000-0000-0000-0000-000000000000'), ('PUMP', 'TRADE', 80, '00000000-0000-0000-0000-000000000000');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decAvail, bitDefault) VALUES ('PUMP', 'SHOP', 3, 1), ('PUMP', 'YARD', 7, 0);" +
                "INSERT INTO tblInvItemTax (strPartNumber, bitOverrideTax, strOverridingTaxCode) VALUES ('PUMP', 1, 'Z')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task ItemDefaultsAndApprovalForAJobLine()
        {
            var db = new SalesDB();
            db.DefaultInventoryInformation("PUMP");
            var item = SalesDB._dbEntity;
            Assert.Equal(("PUMP", 99m, "SHOP", 3m, 40m, "Z"), (item.PartNo, item.Price, item.LocationName, item.StockQuantity, item.CostPrice, item.TaxCode));
            Assert.True(item.DimensionsRequired && item.IsBuyOutItem);
            Assert.True(await db.GetApprovalForInventory("PUMP"));
            Assert.False(await db.GetApprovalForInventory("OIL"));

            db.DefaultInventoryInformation("NOPE");
            Assert.True(string.IsNullOrEmpty(SalesDB._dbEntity.PartNo));
        }
    }
}
