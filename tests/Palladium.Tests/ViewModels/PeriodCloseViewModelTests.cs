// The period close screen without its window: it reads the company's open period (012 on the stand-in)
// and proposes closing one month on, never up to the fiscal year end.
using System;
using System.Data.SqlClient;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    [Collection("SqlServer")]
    public class PeriodCloseViewModelTests
    {
        /// <summary>
        /// Kept so that each proposal can rewrite tblCompany on a fresh connection.
        /// </summary>
        readonly string _connectionString;

        public PeriodCloseViewModelTests(SqlServerFixture server)
        {
            _connectionString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task ProposesOneMonthOnButStopsBeforeTheYearEnd()
        {
            // The year end is a static setting that the view model reads, so it has to be set
            // before any view model is built.
            mSysVariables.dteCurrentYearEnds = new DateTime(2026, 12, 31);
            // With the period closed to 1 March, ClosedTo is the day before (28 February) and
            // NewClose is one month on (31 March).
            Assert.Equal((new DateTime(2026, 2, 28), new DateTime(2026, 3, 31)), await Proposal(new DateTime(2026, 3, 1)));
            // From 14 December a month on would pass the 31 December year end, so the proposal is
            // held back to 29 December, short of the year end.
            Assert.Equal((new DateTime(2026, 12, 14), new DateTime(2026, 12, 29)), await Proposal(new DateTime(2026, 12, 15)));
        }

        /// <summary>
        /// Replaces the single company row with the given close date, builds the view model on that
        /// open connection, and polls up to about five seconds before reading both dates.
        /// </summary>
        async Task<(DateTime closedTo, DateTime newClose)> Proposal(DateTime periodClose)
        {
            using (var connection = new SqlConnection(_connectionString))
            {
                connection.Open();
                new SqlCommand("DELETE FROM tblCompany; INSERT INTO tblCompany (strName, dtePeriodClose, dteEarliestTran) VALUES ('Acme Trading', @close, '2026-01-01')", connection)
                { Parameters = { new SqlParameter("@close", periodClose) } }.ExecuteNonQuery();
                var vm = new PeriodCloseViewModel(connection);
                // default(DateTime) means no proposal has been computed yet; if the loop times
                // out, the default comes back and the assertion fails.
                for (int i = 0; i < 100 && vm.NewClose == default(DateTime); i++)
                    await Task.Delay(50);
                return (vm.ClosedTo, vm.NewClose);
            }
        }
    }
}
