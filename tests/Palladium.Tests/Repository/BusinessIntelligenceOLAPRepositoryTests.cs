// The BI tool's saved layouts through 012's BusinessIntelligenceOLAPDB on its local path, on a
// CreateDB company database on the SQL Server stand-in.
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.BusinessIntelligenceTool;
using Palladium.Tests.Repository;
using Xunit;

namespace Palladium.Tests.Repository
{
    [Collection("SqlServer")]
    public class BusinessIntelligenceOLAPRepositoryTests
    {
        public BusinessIntelligenceOLAPRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task UserSeesOnlyCubesMadeAvailableWithHisOwnLayout()
        {
            var db = new BusinessIntelligenceOLAPDB();
            // One cube layout is saved. One user's view of it is made available and the other
            // user's is not; the first user's layout is then replaced with their own.
            await db.InsertNewCube("<all/>", "Sales by rep", "Sales", true);
            await db.InsertUserCubeViews("Ann", "Sales by rep", "Sales", "<all/>", true);
            await db.InsertUserCubeViews("Bob", "Sales by rep", "Sales", "<all/>", false);
            await db.UpdateUserCubeView("<ann/>", "Sales by rep", "Sales", true, "Ann");

            // Without the third flag, the first user gets their own replaced layout, while the
            // user whose view was not made available gets nothing. With the flag set, that second
            // user gets the shared layout.
            Assert.Equal("<ann/>", (await db.GetCubeList("Ann", "Sales", false)).Single().ViewDefinition);
            Assert.Empty(await db.GetCubeList("Bob", "Sales", false));
            Assert.Equal("<all/>", (await db.GetCubeList("Bob", "Sales", true)).Single().ViewDefinition);

            // After the first user's view is deleted, that user gets nothing under either flag
            // value, even though the saved cube itself remains.
            await db.DeleteView("Sales by rep", "Ann");
            Assert.Empty(await db.GetCubeList("Ann", "Sales", false));
            Assert.Empty(await db.GetCubeList("Ann", "Sales", true));
        }
    }
}
