// 012's PriceListCombinedImportExportDB on its local path, on a CreateDB company database on the
// SQL Server stand-in: the combined sheet's price-list column is imported into the version of the
// selected dates (a price per selling unit kept per stocking unit), an unknown item left out.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    [Collection("SqlServer")]
    public class PriceListCombinedImportExportRepositoryTests
    {
        public PriceListCombinedImportExportRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc, decSellFromStock) VALUES ('P1', 'Bolts', 4);" +
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate, bitInactive) VALUES (NEWID(), 'Retail', '2026-01-01', '2026-12-31', 0), (NEWID(), 'Retail', '2027-01-01', '2027-12-31', 0)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task SheetColumnIsImportedIntoTheSelectedVersion()
        {
            var db = new PriceListCombinedImportExportDB();
            var version = (await db.GetPriceListsByDate()).Single(v => v.StartDate == new DateTime(2026, 1, 1));
            var sheet = new DataTable();
            sheet.Columns.Add("Part Number");
            sheet.Columns.Add("Description");
            sheet.Columns.Add("Retail", typeof(decimal));
            sheet.Rows.Add("P1", "Bolts", 3m);
            sheet.Rows.Add("NOPE", "Unknown", 9m);

            Assert.Equal(1, await db.ImportCombinedPriceList(new ImportCombinedPriceListEntity { CombinedPriceListEntityExcel = sheet, PriceListsByDate = version, PriceUnit = "Selling" }));

            var price = (await db.GetPriceListByPartNumber("P1")).Single();
            Assert.Equal(version.PriceBasedID, price.PriceBasedID);
            Assert.Equal(12m, price.Selling);
            Assert.Equal("Bolts", price.PartDescription);
        }
    }
}
