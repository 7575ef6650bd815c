// 012's InvAdjustmentsDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: an adjustment moves stock in and out against its account and posts the value; an issue
// takes stock out to the expense account; an unknown item, or an issue of more than is on hand
// (negative stock not allowed), records nothing.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository;
using Palladium.Entities.Inventory;
using Xunit;

namespace Palladium.Tests.Repository.Inventory
{
    /// <summary>
    /// The class shares the SqlServer collection fixture. The constructor seeds the accounts, the
    /// stock and the company options before each test.
    /// </summary>
    [Collection("SqlServer")]
    public class InvAdjustmentsRepositoryTests
    {
        readonly string _cnnString;

        public InvAdjustmentsRepositoryTests(SqlServerFixture server)
        {
            // Account 1200 holds 500, which matches BOLT's stock value: 100 on hand worth 500, so
            // 5 each. NUT starts empty, and bitNegInv = 0 forbids stock from going below zero.
            _cnnString = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkCEarnings) VALUES " +
                "('1200', 'Stock', 1, 0, 500, 0), ('5200', 'Stock write-off', 5, 0, 0, 0), ('6300', 'Workshop consumables', 5, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 500, 1);" +
                "INSERT INTO tblAccountSets (strAcctSet, intGLAsset) VALUES ('STOCK', '1200');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet) VALUES ('BOLT', 'Bolt', 1, 'STOCK'), ('NUT', 'Nut', 1, 'STOCK');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('BOLT', 'WH', 100, 100, 500), ('NUT', 'WH', 0, 0, 0);" +
                "UPDATE tblCoOpts SET bitNegInv = 0", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Value turns every scalar result into a decimal. COUNT and SUM over existing rows always
        /// return a value here.
        /// </summary>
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
        /// Document builds a document on WH with NextDocNumber 1, using the given number, the
        /// contra account and the item lines.
        /// </summary>
        static InvAdjustmentsHelperEntity Document(string number, string account, params InvAdjustmentsDocEntity[] lines) => new InvAdjustmentsHelperEntity
        {
            NextDocNumber = 1,
            InvAdjustments = new InvAdjustmentsEntity { DocNumber = number, JournalDate = new DateTime(2026, 7, 1), LocName = "WH", AcctNumber = account, UserName = "ANN", Comment = "Count" },
            InvAdjustmentsDocEntities = lines.ToList(),
        };

        [Fact]
        public async Task AdjustmentMovesStockAndPostsItsValue()
        {
            var db = new InvAdjustmentsDB();
            // BOLT goes out by 10, and NUT comes in by 40 at 0.5 each.
            var result = await db.FileRecordInvAdjAdjustments(Document("ADJ-1", "5200", new InvAdjustmentsDocEntity { Number = "BOLT", Qty = -10m }, new InvAdjustmentsDocEntity { Number = "NUT", Qty = 40m, UnitCost = 0.5m }));

            Assert.Equal(90m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'BOLT'"));
            // BOLT leaves at its average cost of 5: 500 − 10 × 5 = 450.
            Assert.Equal(450m, Value("SELECT decValue FROM tblInvExt WHERE strPartNumber = 'BOLT'"));
            Assert.Equal(40m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'NUT'"));
            // The debits and credits of the journal cancel out, so its amounts sum to 0.
            Assert.Equal(0m, Value("SELECT SUM(decAmount) FROM tblJournalEnt WHERE lngJourID = " + result.JournalID));
            // The stock account moves by −50 for BOLT and +20 for NUT (40 × 0.5): 500 − 50 + 20 =
            // 470.
            Assert.Equal(470m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1200'"));
            // The contra account carries the difference: 50 − 20 = 30.
            Assert.Equal(30m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '5200'"));
            Assert.Equal(2, (await db.GetInvAdjustmentsGridData("ADJ-1", 1, false)).Count());
            // One adjustment has been filed, so the next document number is 2.
            Assert.Equal(2L, await db.GetNextDocNumberInvAdjustments(1));

            // The issue takes 9 BOLT out to the expense account 6300.
            var issue = await db.FileRecordInvAdjIssReq(Document("ISS-1", "6300", new InvAdjustmentsDocEntity { Number = "BOLT", Qty = 9m }));
            // The average cost is still 450 / 90 = 5, so the issue costs 9 × 5 = 45.
            Assert.Equal(45m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '6300'"));
            Assert.Equal(issue.JournalID, (await db.GetInvAdjustmentsDetails("ISS-1", 3, false)).JournalID);
        }

        [Fact]
        public async Task UnknownItemOrIssueBeyondStockRecordsNothing()
        {
            var db = new InvAdjustmentsDB();
            // An unknown part makes the adjustment throw InventoryNotFoundException.
            await Assert.ThrowsAsync<InventoryNotFoundException>(() => db.FileRecordInvAdjAdjustments(Document("ADJ-2", "5200", new InvAdjustmentsDocEntity { Number = "NOSUCH", Qty = 1m, UnitCost = 1m })));
            // Issuing 101 when 100 are on hand, with negative stock forbidden, throws
            // NoNegativeInventoryException.
            await Assert.ThrowsAsync<NoNegativeInventoryException>(() => db.FileRecordInvAdjIssReq(Document("ISS-2", "6300", new InvAdjustmentsDocEntity { Number = "BOLT", Qty = 101m })));

            // After both failures there is no journal, BOLT's stock is unchanged and there is no
            // issue document.
            Assert.Equal(0m, Value("SELECT COUNT(*) FROM tblJournal"));
            Assert.Equal(100m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'BOLT'"));
            Assert.Equal(0m, Value("SELECT COUNT(*) FROM tblInvIssReqDoc"));
        }
    }
}
