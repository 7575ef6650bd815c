// The cost-centre allocation menu without its window: a journal's rent line is allocated by a
// template of three centres, and the allocation splits the line's amount by the template's
// percentages, the last centre taking what rounding leaves (012's CenterAllocationDB on the stand-in).
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.Tests.Repository;
using Palladium.ViewModels;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    [Collection("SqlServer")]
    public class CentersAllocMenuViewModelTests
    {
        /// <summary>
        /// The three ids are created once per class load and are shared by the seed parameters and
        /// by the East tie-break in the final ordering.
        /// </summary>
        static readonly Guid North = Guid.NewGuid(), South = Guid.NewGuid(), East = Guid.NewGuid();

        public CentersAllocMenuViewModelTests(SqlServerFixture server)
        {
            // Of the three seeded accounts, only Rent and Current earnings allow centres, and the
            // THIRDS template's percentages add up to 33.33 + 33.33 + 33.34 = 100.
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkCEarnings, bitAllowCenters) VALUES " +
                "('1000', 'Bank', 1, 1, 0, 0, 0), ('6000', 'Rent', 5, 0, 0, 0, 1), ('3900', 'Current earnings', 3, 0, 0, 1, 1);" +
                "INSERT INTO tblCenters (uidCenterID, strLvl1, bitInactive) VALUES (@North, 'North', 0), (@South, 'South', 0), (@East, 'East', 0);" +
                "INSERT INTO tblCentersTDT (strTemplate, uidCenterID, decPercent) VALUES ('THIRDS', @North, 33.33), ('THIRDS', @South, 33.33), ('THIRDS', @East, 33.34)", cn))
            {
                cmd.Parameters.AddWithValue("@North", North);
                cmd.Parameters.AddWithValue("@South", South);
                cmd.Parameters.AddWithValue("@East", East);
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task TemplateSplitsTheJournalLineAcrossItsCentres()
        {
            // Commits a balanced journal with the 6000 rent account debited 100.01 and the 1000
            // bank account credited 100.01, and the view model is opened on its JournalID.
            long journal = (await new GLEntryDB().Commit(new GLEntryEntity { JournalDate = new DateTime(2026, 4, 1), Source = "JE1" },
                new List<JournalEntry> { new JournalEntry { GLNumber = "6000", Amount = 100.01m }, new JournalEntry { GLNumber = "1000", Amount = 100.01m, IsCredit = true } })).JournalID;
            // The template is chosen in the object initializer, before the close command reads it.
            var vm = new CentersAllocMenuViewModel(false, false, false, journal) { IsTemplateAllocation = true, SelectedTemplate = "THIRDS" };
            // Null means the form has not closed yet, and the event then gives back the ok flag
            // that was passed to the command.
            bool? closed = null;
            vm.EventCloseForm += ok => closed = ok;

            vm.CloseFormCommand.Execute(true);
            await Until(() => closed != null);

            Assert.True(closed);
            // Bank is seeded with bitAllowCenters 0, and exactly one centre line is expected,
            // which is the rent line.
            var line = vm.centers.CenterLinesList.Single();
            Assert.Equal(("6000", AccountTypeEnum.Expense, 100.01m), (line.AcctNumber, line.AccountType, line.Expense));
            // The amounts are calculated before they are read.
            vm.centers.CalcAmountsInEachObject();
            vm.centers.CheckGoodToGoUNSAFE();
            // Worked example: 100.01 × 33.33% = 33.333, which gives 33.33 each for North and
            // South, and East takes 100.01 − 66.66 = 33.35 rather than 33.34% of 100.01 (33.34).
            // Ordering by percent puts East, at 33.34, last.
            Assert.Equal(new[] { 33.33m, 33.33m, 33.35m }, line.CenterLineList.OrderBy(c => c.Percent).ThenBy(c => c.CenterID == East).Select(c => c.Amount));
        }
    }
}
