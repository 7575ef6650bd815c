// 012's PODocsAwaitingApprovalDB on its local path, on a CreateDB company database on the SQL
// Server stand-in: an approver sees the requisitions waiting for them (as the permissions allow),
// and a cleared purchase requisition leaves the list of all documents.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    /// <summary>
    /// Runs in the "SqlServer" collection, one test at a time, with the shared fixture passed to
    /// the constructor.
    /// </summary>
    [Collection("SqlServer")]
    public class PODocsAwaitingApprovalRepositoryTests
    {
        /// <summary>
        /// Seeds employee E1 (Emma); uncleared requisitions IR-1 (120) waiting on Boss and IR-2
        /// (80) waiting on Other; approval group 1 (Buyers); and uncleared purchase document PQ-1
        /// of type 2 assigned to group 1.
        /// </summary>
        public PODocsAwaitingApprovalRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblEmployees (strEmpNumber, strEmpName) VALUES ('E1', 'Emma');" +
                "INSERT INTO tblInvIntReqDoc (strInvIntReqDocID, dteSystemDate, strUserName, strEmpNumber, decTotal, bitCleared) VALUES ('IR-1', '2026-05-04', 'Clerk', 'E1', 120, 0), ('IR-2', '2026-05-04', 'Clerk', 'E1', 80, 0);" +
                "INSERT INTO tblInvIntReqDoc_IRApprovals (strInvIntReqDocID, strSelectedApproverUserName) VALUES ('IR-1', 'Boss'), ('IR-2', 'Other');" +
                "INSERT INTO tblPQApprovalsGroup (ID, strGroupName, intNotificationOrder) VALUES (1, 'Buyers', 1);" +
                "INSERT INTO tblOrderDocP (strOrdPDocID, intDocType, bitCleared, strVendName, strBoughtFrom, strTotFormatted, dteSystemDate, strUserName) VALUES ('PQ-1', 2, 0, 'V1', 'Vendor One', '100.00', '2026-05-04', 'Clerk');" +
                "INSERT INTO tblOrdersDocP_POApprovals (strOrdPDocID, intGroupId) VALUES ('PQ-1', 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task ApproverSeesTheRequisitionsWaitingForThem()
        {
            var db = new PODocsAwaitingApprovalDB();
            // With the flags false and true, Boss gets only IR-1, and Name carries the employee
            // name looked up from E1.
            var mine = (await db.GetAllDocsForApproval("Boss", false, true)).ToList();
            Assert.Equal(new[] { "IR-1" }, mine.Select(d => d.DocumentID));
            Assert.Equal("Emma", mine[0].Name);
            // With the flags swapped, the same approver gets an empty list even though PQ-1 is
            // uncleared.
            Assert.Empty(await db.GetAllDocsForApproval("Boss", true, false));
            // "all" returns both requisitions whatever their approver; OrderBy makes the check
            // independent of the order they come back in.
            Assert.Equal(new[] { "IR-1", "IR-2" }, (await db.GetAllDocsForApprovalofIR("all")).Select(d => d.DocumentID).OrderBy(d => d));
        }

        [Fact]
        public async Task ClearedPurchaseRequisitionLeavesTheList()
        {
            var db = new PODocsAwaitingApprovalDB();
            // Before clearing, "all" with these flags includes PQ-1.
            Assert.Contains("PQ-1", (await db.GetAllDocsForApproval("all", true, false)).Select(d => d.DocumentID));
            // Setting bitCleared on reports true, and the same query then leaves PQ-1 out.
            Assert.True(await db.TurnBitClearedONOFF("PQ-1", true));
            Assert.DoesNotContain("PQ-1", (await db.GetAllDocsForApproval("all", true, false)).Select(d => d.DocumentID));
        }
    }
}
