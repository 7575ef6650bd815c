// 012's InvDimensionDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: a dimension profile is saved with its lines, changed, and deleted with them.
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Inventory
{
    /// <summary>
    /// The class shares the SqlServer collection fixture. The value returned by Open is not kept,
    /// because InvDimensionDB is built without a connection string.
    /// </summary>
    [Collection("SqlServer")]
    public class InvDimensionRepositoryTests
    {
        public InvDimensionRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task ProfileIsSavedChangedAndDeletedWithItsLines()
        {
            var db = new InvDimensionDB();
            var profile = new InvDimensionEntity { DimProCode = "BOARD", Description = "Board", RoundingDecimals = 2 };
            // The profile is saved with two lines, Length with a default of 2 and Width.
            await db.InsertInvDimensionData(profile, new[] { new InvDimensionLineEntity { LineDesc = "Length", DefaultValue = 2, IsVisible = true }, new InvDimensionLineEntity { LineDesc = "Width", IsVisible = true } });

            // OldDimProCode names the stored profile BOARD, and DimProCode gives its new code
            // PLANK, so the update renames the profile.
            profile.OldDimProCode = "BOARD";
            profile.DimProCode = "PLANK";
            profile.Description = "Plank";
            // The update replaces the line set with a single Length line whose default is 3. No
            // lines are left under BOARD.
            await db.UpdateInvDimensionData(profile, new[] { new InvDimensionLineEntity { LineDesc = "Length", DefaultValue = 3, IsVisible = true } });

            var saved = (await db.GetInvDimensionsList()).Single();
            Assert.Equal("PLANK", saved.DimProCode);
            Assert.Equal("Plank", saved.Description);
            // RoundingDecimals was not changed, so it stays at 2 after the update.
            Assert.Equal(2, saved.RoundingDecimals);
            Assert.Equal(3, (await db.GetInvDimensionProLinesList("PLANK")).Single().DefaultValue);
            Assert.Empty(await db.GetInvDimensionProLinesList("BOARD"));

            // DeleteInvDimension reports its outcome as the text "1".
            Assert.Equal("1", await db.DeleteInvDimension("PLANK"));
            Assert.Empty(await db.GetInvDimensionsList());
            // Deleting the profile removes its lines as well.
            Assert.Empty(await db.GetInvDimensionProLinesList("PLANK"));
        }
    }
}
