// 012's PriceListImportExportDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: a price per selling unit imported by bar code is kept per stocking unit in the dated
// price list, and an unknown bar code is skipped only when match errors are ignored.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    /// <summary>
    /// The class shares the SqlServer collection fixture. The constructor seeds one item, one price
    /// list and one dated version before each test.
    /// </summary>
    [Collection("SqlServer")]
    public class PriceListImportExportRepositoryTests
    {
        /// <summary>
        /// A fixed ID lets the tests compare the version that is read back and pass its text form
        /// to GetPriceList.
        /// </summary>
        private static readonly Guid Id = new Guid("11111111-2222-3333-4444-555555555555");

        public PriceListImportExportRepositoryTests(SqlServerFixture server)
        {
            // P1 has bar code B1 and a decSellFromStock of 12. That factor turns a price per
            // selling unit into a price per stocking unit.
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc, strBarCode, decSellFromStock) VALUES ('P1', 'Bolts', 'B1', 12);" +
                "INSERT INTO tblPricelists (strPricelist, intPricelistType) VALUES ('Retail', 0);" +
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, bitInactive) VALUES ('" + Id + "', 'Retail', '2026-01-01', 0)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task SellingUnitPriceIsImportedByBarCodeAndExported()
        {
            var db = new PriceListImportExportDB();
            // Single succeeds because only one dated version is seeded.
            var version = (await db.GetPriceListByDate()).Single();
            Assert.Equal(Id, version.PriceBasedID);
            // The row is matched by "Bar Code", and its price is taken as a per-"Selling" unit
            // price. The sixth argument is false here; the second test shows what that means for
            // an unmatched bar code.
            Assert.Equal("Success: 1", await db.ImportPriceList(new PriceListEntity { BarCode = "B1", Selling = 10m }, version, "Retail", "Bar Code", "Selling", false, true, false, false, 1));

            var exported = (await db.GetPriceList(Id.ToString(), "Retail")).Single();
            Assert.Equal("P1", exported.PartNumber);
            Assert.Equal("Bolts", exported.Desc);
            // The exported price is per stocking unit: 10 per selling unit × 12 = 120.
            Assert.Equal(120m, exported.Selling);
        }

        [Fact]
        public async Task UnknownBarCodeIsSkippedOnlyWhenIgnored()
        {
            var db = new PriceListImportExportDB();
            var version = (await db.GetPriceListByDate()).Single();
            // No item has the bar code "NOPE".
            var row = new PriceListEntity { BarCode = "NOPE", Selling = 5m };
            // With the sixth argument true, the unmatched row is skipped, and the count in the
            // result is 0.
            Assert.Equal("Success: 0", await db.ImportPriceList(row, version, "Retail", "Bar Code", "Selling", true, true, false, false, 1));
            // The same row with the sixth argument false throws InventoryNotFoundException instead
            // of being skipped.
            await Assert.ThrowsAsync<NorreLio.Palladium.Common.Settings.InventoryNotFoundException>(() => db.ImportPriceList(row, version, "Retail", "Bar Code", "Selling", false, true, false, false, 1));
        }
    }
}
