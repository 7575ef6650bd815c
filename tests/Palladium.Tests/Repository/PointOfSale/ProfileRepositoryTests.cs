// 012's ProfileDB and POSDrawerGroupsDB on their local path, on a CreateDB company database on the
// SQL Server stand-in.
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Xunit;

namespace Palladium.Tests.Repository.PointOfSale
{
    /// <summary>
    /// No rows are seeded; each test inserts what it needs.
    /// </summary>
    [Collection("SqlServer")]
    public class ProfileRepositoryTests
    {
        readonly string _cnnString;

        public ProfileRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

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
        public async Task ProfileIsSavedWithItsButtonsAndImageAndCannotGoWhileADrawerShowsIt()
        {
            var db = new ProfileDB();
            // A 4-column by 3-row grid with one three-byte default image. Its one button, COKE,
            // sits at row 1, column 2 and spans one cell.
            var profile = new ProfileEntity { ScreenName = "Bar", ScreenDescription = "Bar menu", ScreenGridCol = 4, ScreenGridRow = 3,
                ProfileImgEntities = new ObservableCollection<ProfileImgEntity> { new ProfileImgEntity { imgData = new byte[] { 1, 2, 3 }, DefaultImage = true } } };
            var items = new List<ProfileItemEntity> { new ProfileItemEntity { ItemID = "COKE", ItemDescription = "Coke 330ml", ItemRow = 1, ItemCol = 2, ItemRowSpan = 1, ItemColSpan = 1 } };
            await db.AddProfile(profile, items);

            // GetProfile should return just this profile. Its database-assigned ProfileId is the
            // key for the buttons and the image.
            var saved = (await db.GetProfile()).Single();
            Assert.Equal(4, saved.ScreenGridCol);
            var item = (await db.GetProfileItems(saved.ProfileId)).Single();
            Assert.Equal("COKE", item.ItemID);
            Assert.Equal(2, item.ItemCol);
            // Unlike the other calls, the image read is synchronous; it returns the stored bytes
            // unchanged.
            Assert.Equal(new byte[] { 1, 2, 3 }, db.GetProfileImageByProfileId(saved.ProfileId));

            // A drawer row pointing at the profile through intProfileMenuId makes the in-use check
            // true. Removing that row turns it false and lets the delete return "Success", which
            // also removes the profile's buttons.
            Run("INSERT INTO tblPOSDrs (strDrawerName, intStatus, intProfileMenuId) VALUES ('TILL1', 0, " + saved.ProfileId + ")");
            Assert.True(await db.IsPOSProfileUseInDrawer(saved.ProfileId));
            Run("DELETE FROM tblPOSDrs");
            Assert.False(await db.IsPOSProfileUseInDrawer(saved.ProfileId));
            Assert.Equal("Success", await db.DeleteProfile(saved.ProfileId));
            Assert.Empty(await db.GetProfileItems(saved.ProfileId));
        }

        [Fact]
        public async Task DrawerGroupWithUsersIsOfferedOnlyToThemAndKeepsItsDrawersWhenRenamed()
        {
            // Two users; only the first is given an access row for the group below.
            Run("INSERT INTO tblUsers (strUserName) VALUES ('ANN'), ('BOB')");
            var db = new POSDrawerGroupsDB();
            await db.InsertDrawerGroup(new POSDrawerGroupEntity { DrawerGroup = "FRONT", Description = "Front tills" });
            await db.InsertToDrawerGroupSec(new[] { new POSDrawerGroupSecEntity { DrawerGroup = "FRONT", UserName = "ANN" } });
            // TILL1 is placed in FRONT through tblPOSDr.
            Run("INSERT INTO tblPOSDr (strDrawerName, strDrawerGroup) VALUES ('TILL1', 'FRONT')");

            // A group with access rows is offered only to the users listed. The other user gets no
            // groups and is the only name on the no-access list.
            Assert.Equal("FRONT", (await db.GetAllDrawerGroups("ANN")).Single().DrawerGroup);
            Assert.Empty(await db.GetAllDrawerGroups("BOB"));
            Assert.Equal(new[] { "BOB" }, (await db.GetrDrawerGroupUserNoAccessList("FRONT")).ToArray());

            // The rename is keyed by OldName. TILL1 is expected to follow into SHOP, and the
            // single access row to remain.
            await db.UpdateDrawerGroup(new POSDrawerGroupEntity { DrawerGroup = "SHOP", OldName = "FRONT", Description = "Shop tills" });
            Assert.Equal("TILL1", (await db.GetAssignedDrawerList("SHOP")).Single().DrawerName);
            Assert.Equal("ANN", (await db.GetAllDrawerGroupsSec()).Single().UserName);
        }
    }
}
