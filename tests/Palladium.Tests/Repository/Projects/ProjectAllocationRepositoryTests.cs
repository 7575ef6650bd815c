// 012's project allocation repository on its local path, on a CreateDB company database on the
// SQL Server stand-in.
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Projects
{
    /// <summary>
    /// Opened through RepositoryDatabase.Open, so ProjectAllocationDB uses this database.
    /// </summary>
    [Collection("SqlServer")]
    public class ProjectAllocationRepositoryTests
    {
        readonly string _cnnString;

        public ProjectAllocationRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task AllocationsOfADocumentAreRecordedReplacedAndDeleted()
        {
            // Stages: P1 has Build and Design; P2 has Other.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblProjectsStages (strProjNumber, strStage) VALUES ('P1', 'Build'), ('P1', 'Design'), ('P2', 'Other')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var db = new ProjectAllocationDB();

            // Only P1's stages come back, Build before Design.
            Assert.Equal(new[] { "Build", "Design" }, await db.GetProjectAllocationStage("P1"));
            // The second call uses the same type 1 and document IN1, so it replaces the first:
            // Build is gone afterwards. The third call uses type 4 and is kept apart.
            await db.RecordProjectAllocation(new List<ProjectAllocationEntity> { new ProjectAllocationEntity { ProjNumber = "P1", Stage = "Build", Department = 10, PartNumber = "A" } }, 1, "IN1");
            await db.RecordProjectAllocation(new List<ProjectAllocationEntity> { new ProjectAllocationEntity { ProjNumber = "P1", Stage = "Design" }, new ProjectAllocationEntity { ProjNumber = "P2", Stage = "Other" } }, 1, "IN1");
            await db.RecordProjectAllocation(new List<ProjectAllocationEntity> { new ProjectAllocationEntity { ProjNumber = "P2" } }, 4, "IN1");

            Assert.Equal(new[] { ("P1", "Design"), ("P2", "Other") }, (await db.GetAllProjectAllocations(1, "IN1")).Select(a => (a.ProjNumber, a.Stage)));
            // The delete returns the count of rows removed as a string: the two type 1 rows.
            Assert.Equal("2", await db.DeleteProjectAllocation(1, "IN1"));
            Assert.Empty(await db.GetAllProjectAllocations(1, "IN1"));
            // The type 4 row for the same document survives the type 1 delete.
            Assert.Single(await db.GetAllProjectAllocations(4, "IN1"));
        }
    }
}
