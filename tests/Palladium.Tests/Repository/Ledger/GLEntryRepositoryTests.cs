// 012's GLEntryDB on its local path, on a CreateDB company database on the SQL Server stand-in:
// a GL entry posts one balanced journal and moves the balances; an unbalanced entry or one to an
// unknown account keeps nothing.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository;
using Palladium.Entities.PointOfSale;
using Xunit;

namespace Palladium.Tests.Repository.Ledger
{
    /// <summary>
    /// Shares the SqlServer collection's fixture; each test starts from the three seeded accounts.
    /// </summary>
    [Collection("SqlServer")]
    public class GLEntryRepositoryTests
    {
        readonly string _cnnString;

        /// <summary>
        /// Account 3900 is flagged as the current-earnings link; all balances start at 0.
        /// </summary>
        public GLEntryRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkCEarnings) VALUES " +
                "('1000', 'Bank', 1, 1, 0, 0), ('6000', 'Rent', 5, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 0, 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        decimal Value(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return Convert.ToDecimal(cmd.ExecuteScalar());
            }
        }

        /// <summary>
        /// One shared header; each test supplies its own lines.
        /// </summary>
        static GLEntryEntity Entry() => new GLEntryEntity { JournalDate = new DateTime(2026, 4, 1), Source = "JE1", Comment = "April rent" };

        [Fact]
        public async Task EntryPostsABalancedJournal()
        {
            var db = new GLEntryDB();
            // Rent debited 800, bank credited 800.
            var result = await db.Commit(Entry(), new List<JournalEntry> { new JournalEntry { GLNumber = "6000", Amount = 800m }, new JournalEntry { GLNumber = "1000", Amount = 800m, IsCredit = true } });

            Assert.True(result.JournalID > 0);
            Assert.Equal(2m, Value("SELECT COUNT(*) FROM tblJournalEnt WHERE lngJourID = " + result.JournalID));
            // The trial balance nets to zero after posting.
            Assert.Equal(0m, await db.GetGLBalance());
            // The debit raises rent to 800 and the credit takes the bank to -800; the
            // current-earnings account also moves to -800, the amount of the rent line.
            Assert.Equal(800m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '6000'"));
            Assert.Equal(-800m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'"));
            Assert.Equal(-800m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '3900'"));
            Assert.Equal(1, await db.GetTrialCount());
        }

        [Fact]
        public async Task UnbalancedEntryOrUnknownAccountPostsNothing()
        {
            var db = new GLEntryDB();
            // 800 of debits against 700 of credits throws AccountsUnbalancedException.
            await Assert.ThrowsAsync<AccountsUnbalancedException>(() => db.Commit(Entry(), new List<JournalEntry> { new JournalEntry { GLNumber = "6000", Amount = 800m }, new JournalEntry { GLNumber = "1000", Amount = 700m, IsCredit = true } }));
            // Balanced, but on account 9999, which does not exist, so AccountNotFoundException is
            // thrown.
            await Assert.ThrowsAsync<AccountNotFoundException>(() => db.Commit(Entry(), new List<JournalEntry> { new JournalEntry { GLNumber = "6000", Amount = 800m }, new JournalEntry { GLNumber = "9999", Amount = 800m, IsCredit = true } }));
            // Neither failing call leaves a journal row or a changed balance.
            Assert.Equal(0m, Value("SELECT COUNT(*) FROM tblJournal"));
            Assert.Equal(0m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '6000'"));
        }
    }
}
