// 012's CustomerItemsImportExportDB on its local path, on a CreateDB company database on the SQL
// Server stand-in: a customer's item code is added, then updated by a second import of the row.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class CustomerItemsImportExportRepositoryTests
    {
        public CustomerItemsImportExportRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task CustomerItemCodeIsAddedThenUpdated()
        {
            var db = new CustomerItemsImportExportDB();
            Assert.Equal("Success: 1", await db.ImportCustomerItems(new CustomerItemEntity { PartNumber = "P1", CustomerName = "C1", ItemCode = "X-1", ItemDesc = "Their part" }));
            Assert.Equal("Success: 0", await db.ImportCustomerItems(new CustomerItemEntity { PartNumber = "P1", CustomerName = "C1", ItemCode = "X-2", ItemDesc = "Their part" }));
            Assert.Equal("X-2", (await db.GetCustomerItemsData("C1")).Single().ItemCode);
        }
    }
}
