// The users screen without its window: a user's document statistics for the session month count
// that user's documents beside everyone's (012's UserDB on the stand-in).
using System;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class UserViewModelTests
    {
        private readonly string _cs;

        public UserViewModelTests(SqlServerFixture server)
        {
            _cs = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task StatisticsCountTheUsersJournalEntriesOfTheSessionMonth()
        {
            // The session date fixes the month being counted: March 2026.
            mSysVariables.dteSessionDate = new DateTime(2026, 3, 15);
            using (var cn = new System.Data.SqlClient.SqlConnection(_cs))
            {
                cn.Open();
                // Of the journal entries, ANN has JE1 in March and JE3 in February, and BOB has
                // JE2 in March. So for March, ANN's count is 1 and everyone's count is 2. The
                // tblCoOpts row gives the company options table a row to read.
                new System.Data.SqlClient.SqlCommand("INSERT INTO tblCoOpts (intRecPeriod1, intRecPeriod2, intRecPeriod3) VALUES (30, 60, 90); INSERT INTO tblJournalEntryDoc (strJEDocID, dteSystemDate, strUserName) VALUES ('JE1', '2026-03-02', 'ANN'), ('JE2', '2026-03-20', 'BOB'), ('JE3', '2026-02-20', 'ANN')", cn).ExecuteNonQuery();
            }
            var vm = new UserViewModel(false);
            vm.IsEdit = true;
            // The user name is set straight on SelectedUserEntity, with IsEdit true, rather than
            // by picking a user from a loaded list.
            vm.SelectedUserEntity.UserName = "ANN";

            // The statistics call is awaited directly, so no polling is needed before the asserts.
            await vm.GetUserStatastics();

            Assert.Equal("Journal Entries", vm.StatasticsDisplayEntities[0].ItemText);
            Assert.Equal(1, vm.StatasticsDisplayEntities[0].UserCount);
            Assert.Equal(2, vm.StatasticsDisplayEntities[0].AllUserCount);
        }
    }
}
