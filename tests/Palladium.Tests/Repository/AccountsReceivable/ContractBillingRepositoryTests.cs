// 012's ProcessContractBillingDB and ContractBillingDB on their local path, on a CreateDB company
// database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.Repository.AccountsReceivable
{
    /// <summary>
    /// Shares the SqlServer collection and its fixture, so it does not run in parallel with the
    /// other repository classes.
    /// </summary>
    [Collection("SqlServer")]
    public class ContractBillingRepositoryTests
    {
        /// <summary>
        /// Seeds two billing types charging every 3 and every 1 periods. Three contracts follow:
        /// CB1 is quarterly and already processed once, CB2 is monthly and never processed (NULL
        /// last date), and CB3 is flagged inactive. A company row is added for GetCompanyData.
        /// </summary>
        public ContractBillingRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblContractBillTypes (strContBillType, intChargeonFreq) VALUES ('QUARTERLY', 3), ('MONTHLY', 1);" +
                "INSERT INTO tblContractBill (strContDocID, strCustName, strContBillType, dteJournalDate, dtpLastProcessDate, bitInactive) VALUES ('CB1', 'C1', 'QUARTERLY', '2025-12-01', '2026-01-10', 0), ('CB2', 'C2', 'MONTHLY', '2026-03-05', NULL, 0), ('CB3', 'C3', 'MONTHLY', '2026-01-01', '2026-02-10', 1);" +
                "INSERT INTO tblCompany (strName) VALUES ('Acme Trading')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task RunTakesTheActiveContractsDueInThePeriodAndMovesThemOn()
        {
            var db = new ProcessContractBillingDB();
            // CB1 and CB2 fall due in the window and come back in that order. CB3 is left out by
            // its inactive flag.
            var due = (await db.GetContractData(new DateTime(2026, 3, 1), new DateTime(2026, 4, 30), "", false, "")).Select(c => c.ContDocID).ToArray();
            Assert.Equal(new[] { "CB1", "CB2" }, due);

            // Moves CB1's next date three months past its new last-processed date. That puts it
            // beyond the window, so the repeated query at the next line returns only CB2.
            await db.UpdateContractBillDTData("CB1", new DateTime(2026, 7, 10), new DateTime(2026, 4, 10));
            Assert.Equal(new[] { "CB2" }, (await db.GetContractData(new DateTime(2026, 3, 1), new DateTime(2026, 4, 30), "", false, "")).Select(c => c.ContDocID).ToArray());
            // The name comes from the single tblCompany row seeded in the constructor.
            Assert.Equal("Acme Trading", (await new ContractBillingDB().GetCompanyData()).Name);
        }
    }
}
