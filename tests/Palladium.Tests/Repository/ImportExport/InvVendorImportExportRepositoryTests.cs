// 012's InvVendorImportExportDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: a vendor's price for an item imported at the vendor currency's rate, the new preferred
// vendor replacing the old one, and the vendor's sheet mapping kept.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    /// <summary>
    /// The class shares the SqlServer collection fixture. Its constructor seeds the data again
    /// before each test.
    /// </summary>
    [Collection("SqlServer")]
    public class InvVendorImportExportRepositoryTests
    {
        public InvVendorImportExportRepositoryTests(SqlServerFixture server)
        {
            // The seed has one item P1, vendor V1 priced in EUR, vendor V2 in DKK, and one EUR
            // exchange rate of 7.5.
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc, intType) VALUES ('P1', 'Bolts', 1);" +
                "INSERT INTO tblVendors (strVendName, strCurrency) VALUES ('V1', 'EUR'), ('V2', 'DKK');" +
                "INSERT INTO tblCurrencyExc (strCurrency, dteDate, decRate) VALUES ('EUR', '2026-01-01', 7.5)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task VendorPriceIsImportedAtTheRateAndPreferredMoves()
        {
            var db = new InvVendorImportExportDB();
            var session = new DateTime(2026, 5, 4);
            // Each import returns "Success: " followed by a count, here 1 for the single row
            // imported.
            Assert.Equal("Success: 1", await db.ImportInvVendor(new InvVendorEntity { PartNumber = "P1", VendorName = "V1", ItemCode = "B-1", Price = 2m, Preferred = true }, "", session, false));
            // V2 is also imported as preferred, and afterwards V1 is no longer preferred.
            Assert.Equal("Success: 1", await db.ImportInvVendor(new InvVendorEntity { PartNumber = "P1", VendorName = "V2", Price = 14m, Preferred = true }, "", session, true));

            var rows = (await db.GetInvVendorList("")).ToList();
            // The list returns V2 ahead of V1, so rows[1] is V1.
            Assert.Equal(new[] { "V2", "V1" }, rows.Select(r => r.VendorName));
            Assert.False(rows[1].Preferred);
            // V1's local price comes from its EUR price and the EUR rate: 2 × 7.5 = 15.
            Assert.Equal(15m, rows[1].LocalPrice);

            // The mapping pairs the label "PartNumber" with the sheet field "Their code".
            // LoadVendMapping returns it as the PartNumber property of V1's mapping.
            await db.AddUpdateMapping("V1", new ObservableCollection<VendorMappingEntity> { new VendorMappingEntity { LabelText = "PartNumber", SelectedField = "Their code" } }, false);
            Assert.Equal("Their code", (await db.LoadVendMapping("V1")).PartNumber);
        }
    }
}
