// 012's POAppSetupDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: an approver gets a document limit and leaves the candidates, a vendor gets a monthly
// limit, and the default notification texts are kept.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    /// <summary>
    /// Runs in the "SqlServer" collection, one test at a time, with the shared fixture passed to
    /// the constructor.
    /// </summary>
    [Collection("SqlServer")]
    public class POAppSetupRepositoryTests
    {
        /// <summary>
        /// Seeds two users who may set up and approve purchase orders, differing only in that Gone
        /// is locked out, plus currency ZAR with symbol R and active vendor V1 priced in ZAR.
        /// </summary>
        public POAppSetupRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblUsers (strUserName, strName, blnAPSetupPOApprovers, blnApprovePurchaseOrders, blnIsLockedOut, blnApproveInventoryRequistion) VALUES ('Boss', 'The Boss', 1, 1, 0, 0), ('Gone', 'Locked', 1, 1, 1, 0);" +
                "INSERT INTO tblCurrency (strCurrency, strCurrSymbol) VALUES ('ZAR', 'R');" +
                "INSERT INTO tblVendors (strVendName, strVendDesc, strCurrency, bitInactive) VALUES ('V1', 'Vendor One', 'ZAR', 0)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task ApproverAndVendorLimitsAreKept()
        {
            var db = new POAppSetupDB();
            // Only Boss is offered as a type-0 approver; Gone has the same flags but is locked
            // out.
            Assert.Equal(new[] { "Boss" }, (await db.GetAllApproversUsers(0)).Select(u => u.UserName));
            // IsInsert asks for a new limit row: 12500 including tax for approver type 0.
            await db.InsertUpdateApprovalsDocLimit(new POApprovalsDocLimitEntity { UserName = "Boss", DocLimitIncl = 12500, ApproverType = 0, IsInsert = true });
            var limit = (await db.GetAllApproversforGridBind()).Single();
            Assert.Equal(12500m, limit.DocLimitIncl);
            Assert.Equal(0, limit.ApproverType);
            // Once Boss holds a type-0 limit he is no longer offered as a candidate for that type.
            Assert.Empty(await db.GetAllApproversUsers(0));

            // V1 is offered while it has no monthly limit.
            Assert.Equal("V1", (await db.GetAllVendors()).Single().VendorEmpName);
            await db.InsertUpdateApproversVendEmpLimits(new vw_PO_Vendor_MonthlyEntity { VendorEmpName = "V1", MonthlyDeptLimitIncl = 5000, ApproverType = 0, IsInsert = true });
            // After a 5000 limit is saved, V1 reads back through the view with that limit and
            // leaves the list of candidates.
            Assert.Equal(5000m, (await db.GetAllVendorsView()).Single().MonthlyDeptLimitIncl);
            Assert.Empty(await db.GetAllVendors());
            // The symbol comes from V1's currency ZAR, seeded with R.
            Assert.Equal("R", (await db.GetCurrencySymbolVend("V1")).Single().CurrencySymbol);

            // Deleting Boss's type-0 limit returns the text "1" and empties the grid.
            Assert.Equal("1", await db.DeleteApprovalsDocLimit("Boss", 0));
            Assert.Empty(await db.GetAllApproversforGridBind());
        }

        [Fact]
        public async Task DefaultNotificationTextsAreKeptPerApproverType()
        {
            var db = new POAppSetupDB();
            await db.UpdateDefNotifications(new ApprovalsNotificationsEntity { ApproverType = 1, NotificationEMAIL = "Please approve <<Doc>>", NotificationSMS = "Approve <<Doc>>" });
            // A second save for approver type 1 replaces the first instead of adding a row, so
            // Single finds one row holding the later texts.
            await db.UpdateDefNotifications(new ApprovalsNotificationsEntity { ApproverType = 1, NotificationEMAIL = "Approve now", NotificationSMS = "Now" });
            var ir = (await db.GetDefNotification()).Single();
            Assert.Equal("Approve now", ir.NotificationEMAIL);
            Assert.Equal(1, ir.ApproverType);
        }
    }
}
