// 012's ClearDataUserDB on its local path (on the caller's connection, as the clear-data screen
// passes it), on a CreateDB company database on the SQL Server stand-in: paid invoices before the
// cutoff go with their lines and transactions, open ones stay; a closed year leaves history.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class ClearDataRepositoryTests
    {
        /// <summary>
        /// Held for the seeding and counting helpers, and for the connection each test opens and
        /// hands to the repository.
        /// </summary>
        private readonly string _connection;

        public ClearDataRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            // IN-1 is settled and nets to zero before the cutoff, IN-2 is before it but unsettled,
            // IN-3 is settled but dated after it; one closed 2024 year with a single history
            // journal is seeded as well.
            Run("INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate) VALUES ('IN-1', 'C1', '2025-01-10'), ('IN-2', 'C1', '2025-01-12'), ('IN-3', 'C1', '2026-01-10');" +
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber) VALUES ('IN-1', 1, 'P1'), ('IN-2', 1, 'P1'), ('IN-3', 1, 'P1');" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, dteJournalDate, bitSettled) VALUES (1, 'C1', 'IN-1', '2025-01-10', 1), (2, 'C1', 'IN-2', '2025-01-12', 0), (3, 'C1', 'IN-3', '2026-01-10', 1);" +
                "INSERT INTO tblCustTransDT (lngCustTrID, decAmount) VALUES (1, 100), (1, -100), (2, 50), (3, 10), (3, -10);" +
                "INSERT INTO tblAcctHist (uidYearID, intFiscalYr) VALUES ('6F9619FF-8B86-D011-B42D-00C04FC964FF', 2024);" +
                "INSERT INTO tblJournalHist (uidYearID, lngJourID, strSource) VALUES ('6F9619FF-8B86-D011-B42D-00C04FC964FF', 7, 'IN-0')");
        }

        private void Run(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Returns the first column of the first row as an int, for the COUNT(*) checks.
        /// </summary>
        private int Count(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return Convert.ToInt32(cmd.ExecuteScalar());
            }
        }

        [Fact]
        public async Task PaidInvoicesBeforeTheCutoffAreCleared()
        {
            // The repository works on the caller's connection, so it is opened here and disposed
            // once the delete has finished.
            using (var cn = new SqlConnection(_connection))
            {
                cn.Open();
                await new ClearDataUserDB(cn).DeleteSalesInvoiceAndReceipts(new DateTime(2025, 12, 31));
            }
            // Only IN-1 is expected to go: IN-2 stays because it is unsettled, and IN-3 because it
            // is dated after 2025-12-31.
            Assert.Equal(new[] { "IN-2", "IN-3" }, new[] { "IN-1", "IN-2", "IN-3" }.Where(id => Count("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = '" + id + "'") == 1));
            Assert.Equal(0, Count("SELECT COUNT(*) FROM tblInvoiceDocDT WHERE strInvDocID = 'IN-1'"));
            // Both of IN-1's transaction lines (100 and -100) go with it, while IN-2's open line
            // of 50 stays.
            Assert.Equal(0, Count("SELECT COUNT(*) FROM tblCustTransDT WHERE lngCustTrID = 1"));
            Assert.Equal(1, Count("SELECT COUNT(*) FROM tblCustTransDT WHERE lngCustTrID = 2"));
        }

        [Fact]
        public async Task ClosedYearLeavesHistory()
        {
            using (var cn = new SqlConnection(_connection))
            {
                cn.Open();
                var db = new ClearDataUserDB(cn);
                var year = (await db.GetAllAccountHistory()).Single();
                Assert.Equal(2024, year.FiscalYear);
                // The delete reports success as the string "1", not a bool or a count.
                Assert.Equal("1", await db.DeleteAcccountHistory(year.YearID));
            }
            // The year's journal history goes together with the year row itself.
            Assert.Equal(0, Count("SELECT COUNT(*) FROM tblJournalHist"));
            Assert.Equal(0, Count("SELECT COUNT(*) FROM tblAcctHist"));
        }
    }
}
