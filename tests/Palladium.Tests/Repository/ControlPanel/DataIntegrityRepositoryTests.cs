// 012's DataIntegrityDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: the checks find what is out of balance, and the inventory fix moves the variances
// between the inventory accounts by a journal (nothing posted when an account is unknown).
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class DataIntegrityRepositoryTests
    {
        /// <summary>
        /// Held for the seeding and balance helpers that read tables the repository does not
        /// return.
        /// </summary>
        private readonly string _connection;

        public DataIntegrityRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            // A static session date, so it stays set for everything after it in the process; the
            // fix journal is posted under it.
            mSysVariables.dteSessionDate = new DateTime(2026, 3, 15);
            // The ledger holds 700 and 300 on the two inventory accounts while each item is valued
            // at 500, a 200 variance each way; P2 has no stock but value, its location 400 of 500;
            // serial S1 appears twice; invoice 300 against an order deposit of -50.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitInventory, bitLinkAR, bitLinkDeposit) VALUES " +
                "('1100', 'Debtors', 1, 0, 300, 0, 1, 0), ('1200', 'Stock A', 1, 0, 700, 1, 0, 0), ('1210', 'Stock B', 1, 0, 300, 1, 0, 0), ('2300', 'Deposits', 2, 0, 50, 0, 0, 1);" +
                "INSERT INTO tblAccountSets (strAcctSet, intGLAsset) VALUES ('SA', '1200'), ('SB', '1210');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, decSumOnHand, decSumValue, strInvSerialType) VALUES ('P1', 'Bolt', 1, 'SA', 5, 500, 'SER'), ('P2', 'Nut', 1, 'SB', 0, 500, NULL);" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue) VALUES ('P1', 'Main', 5, 500), ('P2', 'Main', 0, 400);" +
                "INSERT INTO tblInvSerialTypes (strInvSerialType, intType) VALUES ('SER', 0);" +
                "INSERT INTO tblInvLocBin (strLocName, strBinCode) VALUES ('Main', 'A-01');" +
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decOnHand) VALUES ('P1', 'Main', 1, 5);" +
                "INSERT INTO tblSerialNumberTracking (strPartNumber, strSerialNumber, intStatus, intType, strLocation) VALUES ('P1', 'S1', 1, 1, 'Main'), ('P1', 'S1', 1, 1, 'Main');" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, strOrdDocID) VALUES (1, 'C1', 'IN-1', NULL), (2, 'C1', NULL, 'SO-1');" +
                "INSERT INTO tblCustTransDT (lngCustTrID, decAmount, bitReversed) VALUES (1, 300, 0), (2, -50, 0)");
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
        /// Reads one account's ledger balance with a parameter, to check what the fix posted.
        /// </summary>
        private decimal Balance(string account)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand("SELECT decBalance FROM tblAccounts WHERE intGLNumber = @GL", cn))
            {
                cmd.Parameters.AddWithValue("@GL", account);
                cn.Open();
                return Convert.ToDecimal(cmd.ExecuteScalar());
            }
        }

        [Fact]
        public async Task ChecksFindWhatIsOutOfBalance()
        {
            var db = new DataIntegrityDB();
            // Only 1100 has bitLinkAR set, and its 300 is the ledger side of the receivables
            // check.
            Assert.Equal(300m, (await db.GetAccountList()).Single(a => a.LinkAR).Balance);
            // The deposit on the sales order stands apart from what the invoices leave owing.
            Assert.Equal(300m, await db.GetOpenRecInvSeparate());
            // The -50 order line is reported as a deposit of 50, and the open receivable of 250 is
            // 300 less that 50.
            Assert.Equal(50m, await db.GetSalesDeposite());
            Assert.Equal(250m, await db.GetOpenRecInv());
            // P2's location holds 400 of its 500; the value left without stock is orphaned.
            Assert.Equal(1, await db.GetUnbalancedInvCount());
            // P2's location value of 400 differs from its item value of 500, and P2 holds value
            // with zero on hand, giving one of each.
            Assert.Equal(1, await db.GetOrphanedValuesCount());
            // The duplicate S1 rows are reported as one move whose next status is "IN".
            var move = (await db.GetDuplicateStatusMove()).Single();
            Assert.Equal("S1", move.SerialNumber);
            Assert.Equal("IN", move.StatusNext);
            Assert.Empty(await db.GetLocationVariance());
            Assert.Empty(await db.GetQuantityVariance());
            // Neither location's stock came in through tracked movements.
            Assert.Equal(2, await db.GetInvTrackingDataCount());
            var location = (await db.GetCheckIntegrityLocations()).Single();
            // Only P1 has a bin row, so the single location carries its 5 on hand.
            Assert.Equal(5m, location.OnHand);
            Assert.Equal(1, location.ParentId);
            var bin = (await db.GetCheckIntegrityBinLocations("Main")).Single();
            Assert.Equal("A-01", bin.BinCode);
            Assert.Equal("Bolt", (await db.GetCheckIntegrityBinLocationsItems(bin.BinId)).Single().Description);
        }

        [Fact]
        public async Task FixMovesTheVariancesBetweenTheInventoryAccounts()
        {
            var db = new DataIntegrityDB();
            var summary = (await db.GetAccountSummary()).ToList();
            // Ledger less item value: 1200 holds 700 against P1's 500, a variance of 200; 1210
            // holds 300 against P2's 500, so -200.
            Assert.Equal(200m, summary.Single(s => s.GLNumber == "1200").Variance);
            Assert.Equal(-200m, summary.Single(s => s.GLNumber == "1210").Variance);

            await db.FixInventory(summary, new GLEntryHelperEntity { InventoryFix = "Inventory Fix", CurrentUser = "ADMIN" });

            // The fix journal moves 200 from 1200 to 1210, leaving both at 500 and every variance
            // at zero.
            Assert.Equal(500m, Balance("1200"));
            Assert.Equal(500m, Balance("1210"));
            Assert.All(await db.GetAccountSummary(), s => Assert.Equal(0m, s.Variance));
        }

        [Fact]
        public async Task FixPostsNothingWhenAnAccountIsUnknown()
        {
            var db = new DataIntegrityDB();
            var summary = (await db.GetAccountSummary()).ToList();
            // An unknown account is added with 0.01 and offset by -0.01 on 1200, so the journal
            // would still balance in total.
            summary.Add(new InvSummaryEntity { GLNumber = "9999", Variance = 0.01m });
            summary.Add(new InvSummaryEntity { GLNumber = "1200", Variance = -0.01m });

            await Assert.ThrowsAnyAsync<Exception>(() => db.FixInventory(summary, new GLEntryHelperEntity { InventoryFix = "Inventory Fix" }));

            // Both balances are unchanged after the failure, so nothing of the journal is expected
            // to be posted when one account is unknown.
            Assert.Equal(700m, Balance("1200"));
            Assert.Equal(300m, Balance("1210"));
        }
    }
}
