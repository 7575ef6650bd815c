// 012's CRMReportDB on its local path, on a CreateDB company database on the SQL Server stand-in:
// the reports' tasks are the activities' actions their filters pick (due range, groups, agents,
// the status group's account), and the overdue list holds the open tasks due before the date.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.CRM;
using Xunit;

namespace Palladium.Tests.Repository.CRM
{
    [Collection("SqlServer")]
    public class CRMReportRepositoryTests
    {
        public CRMReportRepositoryTests(SqlServerFixture server)
        {
            // Seeds a customer activity in the sales group and a vendor activity in the support
            // group. It adds three actions: two active ones on the customer activity, due early
            // and late in the month for different users, and one inactive one on the vendor
            // activity, due early in the month.
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblCRMActivity (ActivityID, ActivityName, ActivityGroupName, CustomerNumber, VendorNumber, ActivityStatus) VALUES (1, 'Call', 'Sales', 'C1', NULL, 'Open'), (2, 'Visit', 'Support', NULL, 'V1', 'Open');" +
                "INSERT INTO tblCRMActivityActions (ActivityActionID, ActivityID, ActionDescription, AssignTo, DueDate, CreatedDate, IsInactive) VALUES " +
                "(10, 1, 'Phone back', 'Ann', '2026-05-02', '2026-04-20', 0), (11, 1, 'Send quote', 'Bob', '2026-05-20', '2026-04-21', 0), (12, 2, 'Fix unit', 'Ann', '2026-05-03', '2026-04-22', 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task TasksFollowTheReportFilters()
        {
            var db = new CRMReportDB();
            // Both date bounds span the month, and the "Ann,Bob" agent list is comma-separated.
            // The group filter keeps the two sales-group actions and drops the support action.
            var tasks = await db.GetTaskListData("<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", new DateTime(2026, 5, 1), new DateTime(2026, 5, 31), "Sales", "", "Ann,Bob", 1);
            Assert.Equal(new[] { 10L, 11L }, tasks.Select(t => t.ActivityActionID));
            // Filtering by the customer and the "Open" status and the single assignee "Bob" leaves
            // that assignee's one action.
            Assert.Equal(new[] { 11L }, (await db.GetTaskListData("C1", "<<ALL>>", "<<ALL>>", "<<ALL>>", "Open", new DateTime(2026, 5, 1), new DateTime(2026, 5, 31), "", "", "Bob", 1)).Select(t => t.ActivityActionID));
            // For the "AP" status group and the vendor, the query is expected to find no task.
            Assert.Empty(await db.GetCRMStatusGroupTask("AP", "V1", "", "", "", "<<ALL>>", new DateTime(2026, 5, 1), new DateTime(2026, 5, 31), 1));
        }

        [Fact]
        public async Task OverdueListHoldsOpenTasksDueBeforeTheDate()
        {
            // Before the tenth, the action due on the 2nd is overdue. The one due on the 3rd is
            // inactive and the one due on the 20th is not yet due, so a single task is left.
            var overdue = await new CRMReportDB().GetOverdueListData("<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", new DateTime(2026, 5, 10), "", "", "");
            Assert.Equal("Phone back", overdue.Single().ActionDescription);
        }
    }
}
