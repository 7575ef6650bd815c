// 012's ShipmentEnquiryDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: the enquiry finds a customer's shipments in the date range, and containers apart.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.Warehouse;
using Xunit;

namespace Palladium.Tests.Repository.Warehouse
{
    [Collection("SqlServer")]
    public class ShipmentEnquiryRepositoryTests
    {
        public ShipmentEnquiryRepositoryTests(SqlServerFixture server)
        {
            // Seeding runs in the constructor, so every test starts with these rows: SH-2 falls
            // outside the range used below, SH-3 belongs to C2, and MS-1 is a container row.
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblShipments (strShpDocID, dteJournalDate, strCustName) VALUES ('SH-1', '2026-05-04', 'C1'), ('SH-2', '2026-05-20', 'C1'), ('SH-3', '2026-05-05', 'C2');" +
                "INSERT INTO tblContainers (strCntDocID, dteJournalDate, strCustName) VALUES ('MS-1', '2026-05-04', 'C1')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task EnquiryFindsTheCustomersShipmentsInTheRange()
        {
            var db = new ShipmentEnquiryDB();
            // Of C1's two shipments only SH-1 falls in the range, and SH-3 belongs to another
            // customer.
            var shipments = await db.GetShipmentEnquiryData(new DateTime(2026, 5, 1), new DateTime(2026, 5, 10), "C1", true, true);
            Assert.Equal(new[] { "SH-1" }, shipments.Select(s => s.DocumentID));
            // With the fourth argument false the same query reads containers and returns MS-1.
            Assert.Equal(new[] { "MS-1" }, (await db.GetShipmentEnquiryData(new DateTime(2026, 5, 1), new DateTime(2026, 5, 10), "C1", false, true)).Select(s => s.DocumentID));
        }
    }
}
