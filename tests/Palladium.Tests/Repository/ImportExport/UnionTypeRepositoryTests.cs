// A UNION's text column is as wide as its widest branch on the SQL Server stand-in: the documents
// awaiting approval (012 PODocsAwaitingApprovalDB) name an inventory requisition in full although
// the first branch's 'Purchase Requisition' is one character shorter.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    [Collection("SqlServer")]
    public class UnionTypeRepositoryTests
    {
        public UnionTypeRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblInvIntReqDoc (strInvIntReqDocID, dteSystemDate, strUserName, decTotal, bitCleared) VALUES ('IR-1', '2026-05-04', 'Clerk', 120, 0)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task InventoryRequisitionIsNamedInFull()
        {
            var docs = (await new PODocsAwaitingApprovalDB().GetAllDocsForApproval("all", true, true)).ToList();
            Assert.Equal("Inventory Requisition", docs.Single(d => d.DocumentID == "IR-1").Type);
        }
    }
}
