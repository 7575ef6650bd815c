// 012's ImportSimplyDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: the account sets offered for stock and service items, and a Simply company file that
// is not there reported before anything is imported.
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    [Collection("SqlServer")]
    public class ImportSimplyRepositoryTests
    {
        public ImportSimplyRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblAccountSets (strAcctSet, intGLAsset, blnService, blnBuyout, blnInactive) VALUES ('STOCK', '1200', 0, 0, 0), ('SERV', NULL, 1, 0, 0), ('OLD', '1200', 0, 0, 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task AccountSetsAreOfferedAndAMissingFileIsReported()
        {
            var db = new ImportSimplyDB();
            var sets = (await db.GetAccountSets()).ToList();
            Assert.Equal(new[] { "SERV", "STOCK" }, sets.Select(s => s.AcctSet));
            Assert.True(sets.Single(s => s.AcctSet == "SERV").Service);
            Assert.Equal(0, await db.GetCountFromInv());

            await Assert.ThrowsAsync<FileNotFoundException>(() => db.ImportSimplyCustomer(Path.Combine(Path.GetTempPath(), "no-such-company.SAI"), "30 Days", "DKK"));
        }
    }
}
