// 012's SerialNumberImportExportDb on its local path, on a CreateDB company database on the SQL
// Server stand-in: an imported lot adds to the lot in stock, an imported serial number is put in
// stock, each logged in the serial number tracking.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class SerialNumberImportExportRepositoryTests
    {
        private readonly string _connection;

        public SerialNumberImportExportRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task ImportedLotsAndSerialNumbersAreInStock()
        {
            var db = new SerialNumberImportExportDb();
            Assert.Equal("", await db.ImportSerialNumberData(new SerialNumberTrackingEntity { PartNumber = "P1", SerialNumber = "LOT-1", Location = "MAIN", Quantity = 5, Type = 0 }, "Admin"));
            Assert.Equal("", await db.ImportSerialNumberData(new SerialNumberTrackingEntity { PartNumber = "P1", SerialNumber = "LOT-1", Location = "MAIN", Quantity = 3, Type = 0 }, "Admin"));
            Assert.Equal("", await db.ImportSerialNumberData(new SerialNumberTrackingEntity { PartNumber = "P2", SerialNumber = "SN-9", Location = "MAIN", Quantity = 1, Type = 1 }, "Admin"));

            Assert.Equal(8m, (await db.GetSerialNumerData(SerialNumberType.Lot)).Single().Quantity);
            Assert.Equal("SN-9", (await db.GetSerialNumerData(SerialNumberType.Serial)).Single().SerialNumber);
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand("SELECT COUNT(*) FROM tblSerialNumberTracking", cn))
            {
                cn.Open();
                Assert.Equal(3, (int)cmd.ExecuteScalar());
            }
        }
    }
}
