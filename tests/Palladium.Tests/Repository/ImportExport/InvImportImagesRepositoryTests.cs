// 012's InvImportImagesDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: an item's imported pictures are kept with their bytes, the default one first, and one
// picture is deleted again.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    [Collection("SqlServer")]
    public class InvImportImagesRepositoryTests
    {
        public InvImportImagesRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc) VALUES ('P1', 'Bolts')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task PicturesAreImportedDefaultFirstAndDeleted()
        {
            var db = new InvImportImagesDB();
            await db.SaveInventoryImages(new[]
            {
                new InventoryImagesEntity { PartNumber = "P1", ImageData = new byte[] { 1, 2, 3 } },
                new InventoryImagesEntity { PartNumber = "P1", ImageData = new byte[] { 9 }, IsDefaultImage = true },
            });
            var images = (await db.GetImagesByPartNumber("P1")).ToList();
            Assert.Equal(new byte[] { 9 }, images[0].ImageByte);
            Assert.True(images[0].IsDefaultImage);
            Assert.Equal(new byte[] { 1, 2, 3 }, images[1].ImageByte);
            Assert.Equal(2, (await db.GetAllInventoryPartNumber()).Single().ImageCount);

            await db.DeleteImagesById(images[1].ImageID);
            Assert.Single(await db.GetImagesByPartNumber("P1"));
        }
    }
}
