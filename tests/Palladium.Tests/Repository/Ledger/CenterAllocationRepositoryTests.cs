// 012's CenterAllocationDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: a journal's expense line is allocated to profit centres, and an adjustment replaces
// the allocation; lines on accounts that take no centres are not offered.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Xunit;

namespace Palladium.Tests.Repository.Ledger
{
    /// <summary>
    /// Shares the SqlServer collection's fixture; the constructor seeds accounts, centres and a
    /// template for each test.
    /// </summary>
    [Collection("SqlServer")]
    public class CenterAllocationRepositoryTests
    {
        /// <summary>
        /// Static, so the seeding and every test instance share the same two centre IDs.
        /// </summary>
        static readonly Guid North = Guid.NewGuid(), South = Guid.NewGuid();

        /// <summary>
        /// Rent (6000) and current earnings (3900) allow centres while bank account 1000 does not;
        /// template HALF splits 50/50 between North and South.
        /// </summary>
        public CenterAllocationRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkCEarnings, bitAllowCenters) VALUES " +
                "('1000', 'Bank', 1, 1, 0, 0, 0), ('6000', 'Rent', 5, 0, 0, 0, 1), ('3900', 'Current earnings', 3, 0, 0, 1, 1);" +
                "INSERT INTO tblCenters (uidCenterID, strLvl1, bitInactive) VALUES (@North, 'North', 0), (@South, 'South', 0);" +
                "INSERT INTO tblCentersTDT (strTemplate, uidCenterID, decPercent) VALUES ('HALF', @North, 50), ('HALF', @South, 50)", cn))
            {
                cmd.Parameters.AddWithValue("@North", North);
                cmd.Parameters.AddWithValue("@South", South);
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Builds a line-1 allocation of the given amount to one centre, entered as a debit.
        /// </summary>
        static CenterEntEntity Share(long journal, Guid center, decimal amount) => new CenterEntEntity { JourID = journal, LineNumber = 1, CenterID = center, Amount = amount, Debits = amount, Comment = "ANN" };

        [Fact]
        public async Task JournalLineIsAllocatedToCentresAndAdjusted()
        {
            // Posts a balanced 800 entry: rent debited, bank credited.
            long journal = (await new GLEntryDB().Commit(new GLEntryEntity { JournalDate = new DateTime(2026, 4, 1), Source = "JE1" },
                new List<JournalEntry> { new JournalEntry { GLNumber = "6000", Amount = 800m }, new JournalEntry { GLNumber = "1000", Amount = 800m, IsCredit = true } })).JournalID;
            var db = new CenterAllocationDB();

            // Only the rent line qualifies because the bank account takes no centres, so one line
            // is counted and offered.
            Assert.Equal(1, await db.CheckForCenterAllocationAmount(journal, false));
            Assert.Equal("6000", (await db.GetCentersJournalData(journal, false)).Single().AcctNumber);
            Assert.Equal(50m, (await db.GetCentersTemplatesDetails("HALF")).Single(l => l.CenterID == North).Percent);
            Assert.False(await db.CheckForCenterAllocatedTransaction(journal, false));

            // Two 400 shares cover the 800 line.
            await db.RecordCenters(new List<CenterEntEntity> { Share(journal, North, 400m), Share(journal, South, 400m) }, false, false);
            Assert.True(await db.CheckForCenterAllocatedTransaction(journal, false));

            // With the last argument true the call replaces the earlier two shares, so a single
            // 800 share to North is all that remains.
            await db.RecordCenters(new List<CenterEntEntity> { Share(journal, North, 800m) }, false, true);
            var allocated = (await db.GetCentersAllocatedTransaction(journal, false)).Single();
            Assert.Equal(North, allocated.CenterID);
            Assert.Equal(800m, allocated.Amount);
        }
    }
}
