// 012's year end, history close and archive repositories on their local path, on a CreateDB
// company database on the SQL Server stand-in: the year end moves the journal to last year and
// the earnings to retained earnings, the next one files last year in history; closing history
// reports the balances that must agree; archiving marks idle customers inactive.
using System;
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
    public class YearEndRepositoryTests
    {
        /// <summary>
        /// Connection string used by Run and Value for seeding and for checking state outside the
        /// repositories.
        /// </summary>
        private readonly string _connection;

        public YearEndRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            // Seeds a fiscal year from 2025-03-01 to 2026-02-28, debtors 1000 at 500 (linked to
            // receivables), retained earnings 3100 at -200, current earnings 3200 at -300, sales
            // 4000 at -300, and one journal entry from IN-1 dated 2025-06-01.
            Run("INSERT INTO tblCompany (strName, dteYearStarts, dteYearEnds, dtePeriodClose) VALUES ('Co', '2025-03-01', '2026-02-28', '2025-12-31');" +
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, decBalance, decOpenBalance, decBalanceF, decOpenBalanceF, bitLinkREarnings, bitLinkCEarnings, bitLinkAR) VALUES " +
                "(1000, 'Debtors', 1, 500, 0, 0, 0, 0, 0, 1), (3100, 'Retained', 3, -200, -200, 0, 0, 1, 0, 0), (3200, 'Current', 3, -300, 0, 0, 0, 0, 1, 0), (4000, 'Sales', 4, -300, 0, 0, 0, 0, 0, 0);" +
                "INSERT INTO tblJournal (lngJourID, dteJournalDate, intModule, strSource) VALUES (1, '2025-06-01', 1, 'IN-1')");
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
        /// Returns the first column of the first row, or null when the query returns no rows.
        /// </summary>
        private object Value(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public async Task YearEndMovesTheJournalToLastYearAndTheNextFilesItInHistory()
        {
            var yearEnd = new YearEndDB();
            var next = (await yearEnd.PerformYearEnd(new DateTime(2026, 2, 28), new DateTime(2025, 3, 1), false, new DateTime(2025, 6, 1))).Single();
            // The next year starts the day after the old end, 2026-03-01, and ends one year later,
            // 2027-02-28.
            Assert.Equal(new DateTime(2026, 3, 1), next.ProposedYearStart);
            Assert.Equal(new DateTime(2027, 2, 28), next.ProposedYearEnd);
            // With the third argument false, Earliest is the passed date 2025-06-01; the next test
            // shows true gives the new year start instead.
            Assert.Equal(new DateTime(2025, 6, 1), next.Earliest);
            // The journal has moved: tblJournal is empty and IN-1 is now in tblJournalLY.
            Assert.Equal(0, Convert.ToInt32(Value("SELECT COUNT(*) FROM tblJournal")));
            Assert.Equal("IN-1", Value("SELECT strSource FROM tblJournalLY"));
            // Sales at -300 is closed to zero and added to retained earnings: -200 + -300 = -500.
            Assert.Equal(0m, Convert.ToDecimal(Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = 4000")));
            Assert.Equal(-500m, Convert.ToDecimal(Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = 3100")));
            // Debtors' 500 is kept as last year's ending balance.
            Assert.Equal(500m, Convert.ToDecimal(Value("SELECT decLYEndBalance FROM tblAccounts WHERE intGLNumber = 1000")));
            Assert.Equal(new DateTime(2026, 2, 28), Convert.ToDateTime(Value("SELECT dteLYEnded FROM tblCompany")));

            // A year already filed under 2026 makes this one 20261.
            Run("INSERT INTO tblAcctHist (uidYearID, intFiscalYr) VALUES (NEWID(), 2026)");
            // Files last year in history: the journal goes to tblJournalHist and a snapshot of the
            // accounts to tblAccountsHist.
            await yearEnd.YearEndAcctHistUpdate("2026%", new DateTime(2025, 3, 1), new DateTime(2026, 2, 28));
            Assert.Equal(20261, Convert.ToInt32(Value("SELECT MAX(intFiscalYr) FROM tblAcctHist")));
            Assert.Equal("IN-1", Value("SELECT strSource FROM tblJournalHist"));
            // Four accounts were seeded, so four history rows are expected.
            Assert.Equal(4, Convert.ToInt32(Value("SELECT COUNT(*) FROM tblAccountsHist")));
        }

        [Fact]
        public async Task EarlyTransactionsCloseTheEndedYear()
        {
            var next = (await new YearEndDB().PerformYearEnd(new DateTime(2026, 2, 28), new DateTime(2025, 3, 1), true, new DateTime(2025, 6, 1))).Single();
            // With the third argument true, Earliest becomes the new year start 2026-03-01 rather
            // than the passed date.
            Assert.Equal(new DateTime(2026, 3, 1), next.Earliest);
        }

        [Fact]
        public async Task ClosingHistoryShowsTheBalancesToAgreeAndClosesIt()
        {
            // Turns history entry on and adds customer invoice IN-1 for 450 with an unreversed
            // detail of 450.
            Run("INSERT INTO tblHistoryOn (blnHistoryOn) VALUES (1);" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, decInvAmount) VALUES (1, 'C1', 'IN-1', 450);" +
                "INSERT INTO tblCustTransDT (lngCustTrID, decAmount, bitReversed) VALUES (1, 450, 0)");
            var history = new HistoryClearDB();
            var balances = (await history.GetFinishEnteringHistoryData()).Single();
            // The receivables balance 500 is the debtors account; the open invoices total 450.
            Assert.Equal(500m, balances.ARBal);
            Assert.Equal(450m, balances.OpenRecInv);
            // Debits are the one positive balance, 500; credits are 200 + 300 + 300 = 800 from the
            // three negative accounts.
            Assert.Equal(500m, balances.TotalDebits);
            Assert.Equal(800m, balances.TotalCredits);

            await history.UpdateHistory();
            // UpdateHistory switches history entry off, so the flag reads false.
            Assert.Equal(false, Value("SELECT blnHistoryOn FROM tblHistoryOn"));
        }

        [Fact]
        public async Task ArchivingMarksCustomersWithoutRecentInvoicesInactive()
        {
            // OLD was last invoiced on 2025-01-10 and NEW on 2026-01-10.
            Run("INSERT INTO tblCustomers (strCustName, bitInactive) VALUES ('OLD', 0), ('NEW', 0);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate) VALUES ('IN-1', 'OLD', '2025-01-10'), ('IN-2', 'NEW', '2026-01-10')");
            // With a cut-off of 2025-12-01 and only the first option on, one customer is archived
            // and the count returned is 1.
            Assert.Equal(1, await new DataArchiveDB().ArchiveData(new DateTime(2025, 12, 1), true, false, false));
            Assert.Equal(true, Value("SELECT bitInactive FROM tblCustomers WHERE strCustName = 'OLD'"));
            Assert.Equal(false, Value("SELECT bitInactive FROM tblCustomers WHERE strCustName = 'NEW'"));
        }
    }
}
