// 012's ManufactureBOMImportDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: a bill of materials and its component imported, exported as the sheet's rows, and the
// component's quantity updated by a second import; a line of a BOM that does not exist is left out.
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    [Collection("SqlServer")]
    public class ManufactureBOMImportRepositoryTests
    {
        public ManufactureBOMImportRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        private static ManufactureBOMEntity Component(decimal qty, string bom = "TABLE") =>
            new ManufactureBOMEntity { Type = 2, BOMPartNumber = bom, BOMLocation = "Main", BOMRevDate = new DateTime(2026, 1, 1), WCCode = "WC1", ByProdCompInvPartNumber = "LEG", ByProdCompInvLocation = "Main", ByProdCompInvQty = qty };

        [Fact]
        public async Task BomIsImportedExportedAndUpdated()
        {
            var db = new ManufactureBOMImportDB();
            var header = new ManufactureBOMEntity { Type = 0, BOMPartNumber = "TABLE", BOMPartDesc = "Table", BOMLocation = "Main", BOMRevDate = new DateTime(2026, 1, 1), BOMQty = 1 };
            Assert.Equal("Success: 0, 2", await db.ImportManufactureBOM(new ObservableCollection<ManufactureBOMEntity> { header, Component(4) }, "Admin"));
            Assert.Equal("Success: 1, 0", await db.ImportManufactureBOM(Component(5), "Admin"));
            Assert.Equal("Success: 0, 0", await db.ImportManufactureBOM(Component(1, "CHAIR"), "Admin"));

            var rows = (await db.GetManufactureBOM()).ToList();
            Assert.Equal(new[] { 0, 2 }, rows.Select(r => r.Type));
            Assert.Equal("Table", rows[0].BOMPartDesc);
            Assert.Equal("LEG", rows[1].ByProdCompInvPartNumber);
            Assert.Equal(5m, rows[1].ByProdCompInvQty);
        }
    }
}
