// 012's InvLocImportDB and InvImportExportBinLocDB on their local path, on a CreateDB company
// database on the SQL Server stand-in: imported item locations and bins are added or updated,
// a bin the location lacks refuses the import, unknown part numbers are reported.
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    /// <summary>
    /// The "SqlServer" collection runs these tests one after another and hands each instance the
    /// shared SqlServerFixture through the constructor.
    /// </summary>
    [Collection("SqlServer")]
    public class InvLocImportRepositoryTests
    {
        /// <summary>
        /// xUnit builds a new instance for every test, so this seed runs before each one: location
        /// MAIN, parts P1 and P2, an existing MAIN row for P1 only (bin A1, default), and bin B1
        /// defined for MAIN.
        /// </summary>
        public InvLocImportRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblInvLoc (strLocName, strDesc) VALUES ('MAIN', 'Main store');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType) VALUES ('P1', 'Part one', 1), ('P2', 'Part two', 1);" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strBinLoc, bitInactive, bitDefault) VALUES ('P1', 'MAIN', 'A1', 0, 1);" +
                "INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription) VALUES ('MAIN', 'B1', 'Bin one')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task ItemLocationsAreImportedAndUnknownItemsReported()
        {
            var db = new InvLocImportDB();
            // P1 already has a MAIN row, so its row changes A1 to A9; P2 has none, so its row is
            // added, and both are counted in "Success: 2".
            var rows = new ObservableCollection<ImportInvLocEntity>
            {
                new ImportInvLocEntity { PartNumber = "P1", LocationName = "MAIN", BinLocation = "A9", DefaultLoc = true },
                new ImportInvLocEntity { PartNumber = "P2", LocationName = "MAIN", BinLocation = "C3" }
            };
            Assert.Equal("Success: 2", await db.ImportInventoryLocations(rows));
            var items = (await db.GetInventoryLocData("MAIN", 1, 0, false)).ToList();
            // Both parts now read back at MAIN with the imported bins in part order, P1's A1 gone.
            Assert.Equal(new[] { "A9", "C3" }, items.Select(i => i.BinLocation));
            // An empty result means every listed part number exists; once P9 is listed, the
            // returned text names it.
            Assert.Equal("", await db.GetCountInvLocImport("P1,P2"));
            Assert.Contains("P9", await db.GetCountInvLocImport("P1,P9"));
        }

        [Fact]
        public async Task BinsAreImportedAndAnUnknownBinRefused()
        {
            var db = new InvImportExportBinLocDB();
            // B1 is among MAIN's bins from the seed, so the row is accepted and keeps its limit of
            // 40 and its allowed flag.
            Assert.Equal("Success: 1", await db.ImportInvBinLoc(new ObservableCollection<InvBinLocEntity> { new InvBinLocEntity { PartNumber = "P1", BinCode = "B1", IsAllowed = true, MaximumQty = 40 } }, "MAIN"));
            var bin = (await db.GetInventoryBinLocData("MAIN")).Single();
            Assert.Equal(40m, bin.MaximumQty);
            Assert.True(bin.IsAllowed);
            // ZZ is not among MAIN's bins, so the database refuses the row and the message begins
            // with SQL Server's constraint-conflict error number 547.
            Assert.StartsWith("Error 547:", await db.ImportInvBinLoc(new ObservableCollection<InvBinLocEntity> { new InvBinLocEntity { PartNumber = "P2", BinCode = "ZZ" } }, "MAIN"));
        }
    }
}
