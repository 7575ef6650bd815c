// 012's BI dashboard repository on its local path, on a CreateDB company database on the SQL
// Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.Dashboard;
using Xunit;

namespace Palladium.Tests.Repository.Home
{
    [Collection("SqlServer")]
    public class DashboardRepositoryTests
    {
        /// <summary>
        /// Kept for the raw vendor insert in the vendor test.
        /// </summary>
        readonly string _cnnString;

        public DashboardRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task UsersSeeTheStandardDashboardsAndTheirOwn()
        {
            var db = new DashboardDB();
            // The two views differ in their last argument: false for Main Dashboard and true for
            // Mine.
            await db.InsertNewCube("<Dashboard/>", "Main Dashboard", "Main Dashboard", false);
            await db.InsertNewCube("<Dashboard a='1'/>", "Mine", "Mine", true);
            // The tracking row ties Mine to Ann. Her list then holds both views, while Bob's holds
            // only Main Dashboard.
            await db.InsertTrackingDashboardView("Mine", "Ann", DateTime.Now, 0);
            // Updating by view name replaces the stored definition, which the read by name below
            // returns.
            await db.UpdateDashboardView("<Dashboard a='2'/>", "Mine");

            Assert.Equal(new[] { "Main Dashboard", "Mine" }, (await db.GetDashboardViewList("Ann", false)).Select(v => v.ViewName));
            Assert.Equal(new[] { "Main Dashboard" }, (await db.GetDashboardViewList("Bob", false)).Select(v => v.ViewName));
            Assert.Equal("<Dashboard a='2'/>", (await db.GetDashboardViewByViewName("Mine")).Single().ViewDefinition);
            // After Mine is deleted, Ann's list with the flag set holds a single view.
            await db.DeleteDashboardView("Mine");
            Assert.Single(await db.GetDashboardViewList("Ann", true));
        }

        [Fact]
        public async Task VendorFilterTakesAllOrOneCategory()
        {
            // Two vendors in different categories, inserted directly into tblVendors.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblVendors (strVendName, strVendDesc, strVendCategory) VALUES ('V1', 'One', 'LOCAL'), ('V2', 'Two', 'IMPORT')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var db = new DashboardDB();

            // "<<ALL>>" returns every category, V1 then V2; a category name returns only its own
            // vendors.
            Assert.Equal(new[] { "V1", "V2" }, (await db.GetVendorList("<<ALL>>")).Select(v => v.VendorName));
            Assert.Equal(new[] { "V2" }, (await db.GetVendorList("IMPORT")).Select(v => v.VendorName));
        }
    }
}
