// 012's delivery picker and inventory images repositories on their local path, on a CreateDB
// company database on the SQL Server stand-in.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Xunit;

namespace Palladium.Tests.Repository
{
    /// <summary>
    /// Every test in this class runs in the "SqlServer" xUnit collection, which shares one
    /// SqlServerFixture. xUnit creates a new instance for each test, so the constructor runs before
    /// every test.
    /// </summary>
    [Collection("SqlServer")]
    public class PickerRepositoryTests
    {
        /// <summary>
        /// This connection string is the database that RepositoryDatabase.Open returned. Run uses
        /// it to seed rows before the repositories are exercised.
        /// </summary>
        readonly string _cnnString;

        public PickerRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Run opens a fresh connection for each call and executes the whole text as one batch, so
        /// several INSERTs joined by semicolons run together. No result is read.
        /// </summary>
        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task DeliveryPickerOffersTheActiveRoutesSortedAsAsked()
        {
            // R1 and R2 leave bitInactive unset, so the column default applies. R3 is marked
            // inactive, and the test expects the picker to leave it out.
            Run("INSERT INTO tblDeliveryRoutes (strDelRouteCode, strDelRouteDesc) VALUES ('R1', 'West'); INSERT INTO tblDeliveryRoutes (strDelRouteCode, strDelRouteDesc) VALUES ('R2', 'East');" +
                "INSERT INTO tblDeliveryRoutes (strDelRouteCode, strDelRouteDesc, bitInactive) VALUES ('R3', 'Old', 1)");
            var db = new DeliveryPickerDB();

            // With true, the rows come back in code order (R1, R2). With false, they come back in
            // description order: East is R2 and West is R1, so R2 now comes first.
            Assert.Equal(new[] { "R1", "R2" }, (await db.GetDeliveryList(8, true)).Select(r => r.DeliveryCode));
            Assert.Equal(new[] { "East", "West" }, (await db.GetDeliveryList(8, false)).Select(r => r.DeliveryDesc));
        }

        [Fact]
        public async Task ItemImagesComeDefaultFirstWithTheirBytes()
        {
            // Image 1 is not the default and image 2 is. The test expects image 2 first even
            // though its ID is higher, and expects its 0x0304 column value as the bytes {3, 4}.
            Run("INSERT INTO tblInvImg (Image_ID, strPartNumber, bitDefaultImage, imgData) VALUES (1, 'P1', 0, 0x0102); INSERT INTO tblInvImg (Image_ID, strPartNumber, bitDefaultImage, imgData) VALUES (2, 'P1', 1, 0x0304)");

            var images = (await new InventoryImagesDB().GetInventoryImages("P1")).ToList();

            Assert.Equal(new[] { 2, 1 }, images.Select(i => i.ImageID));
            Assert.True(images[0].IsDefaultImage);
            Assert.Equal(new byte[] { 3, 4 }, images[0].ImageData);
        }
    }
}
