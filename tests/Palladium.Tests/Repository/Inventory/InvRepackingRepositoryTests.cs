// 012's InvRepackingDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: a repacking takes the original items out at their average cost, puts the repackaged
// ones in, posts the value between the items' asset accounts and records the document and the
// stock tracking; more than is on hand (negative stock not allowed) records nothing.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Entities.Inventory;
using Xunit;

namespace Palladium.Tests.Repository.Inventory
{
    /// <summary>
    /// Joins the SqlServer collection, so xUnit hands the shared fixture to the constructor and
    /// runs these tests one at a time with the other classes in that collection.
    /// </summary>
    [Collection("SqlServer")]
    public class InvRepackingRepositoryTests
    {
        readonly string _cnnString;

        /// <summary>
        /// xUnit builds a new instance for each test, so this seeding runs before every test:
        /// RICE25 holds 10 units worth 1000 (average cost 100) in WH on asset account 1200, RICE1
        /// holds nothing on account 1210, and negative stock is switched off so an over-draw must
        /// fail.
        /// </summary>
        public InvRepackingRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkCEarnings) VALUES " +
                "('1200', 'Bulk stock', 1, 0, 1000, 0), ('1210', 'Packed stock', 1, 0, 0, 0), ('5100', 'Repacking variance', 5, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 1000, 1);" +
                "INSERT INTO tblAccountSets (strAcctSet, intGLAsset, intGLVariance) VALUES ('BULK', '1200', '5100'), ('PACKED', '1210', '5100');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, decSumOnHand, decSumValue) VALUES ('RICE25', 'Rice 25kg', 0, 'BULK', 10, 1000), ('RICE1', 'Rice 1kg', 0, 'PACKED', 0, 0);" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('RICE25', 'WH', 10, 10, 1000), ('RICE1', 'WH', 0, 0, 0);" +
                "UPDATE tblCoOpts SET bitNegInv = 0");
        }

        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Returns the first column of the first row as a decimal; a query that yields no row gives
        /// 0 through Convert.ToDecimal(null), while a NULL column value (DBNull) throws instead.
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
        /// Builds a repacking of the given number of bulk bags into 25 packs per bag at a unit cost
        /// of 4; document number 1 matches the first number GetNextDocNumber reports.
        /// </summary>
        static InvRepackingHelperEntity Repack(decimal bags) => new InvRepackingHelperEntity
        {
            DocNumber = "IRP-000000001", NextDocNumber = 1, DocumentDate = new DateTime(2026, 5, 4), Comment = "Bag rice", PL_CurrentUser = "ANN", SelectedDepartment = "- None -",
            OriginalItems = new ObservableCollection<RepackingItemsEntity> { new RepackingItemsEntity { Number = "RICE25", Location = "WH", Quantity = bags, IsOriginalItem = true } },
            RepackagedItems = new ObservableCollection<RepackingItemsEntity> { new RepackingItemsEntity { Number = "RICE1", Location = "WH", Quantity = bags * 25, UnitCost = 4m } },
        };

        [Fact]
        public async Task RepackingMovesTheStockAndPostsItsValue()
        {
            var db = new InvRepackingDB();
            Assert.Equal(1L, await db.GetNextDocNumber());
            // Two bags at the average cost of 100 take 200 out of RICE25, leaving 8 units worth
            // 800, and bring 50 packs into RICE1 worth 200, which here equals both the value taken
            // out and 50 × 4.
            var result = await db.FileRecordInvRepacking(Repack(2));

            Assert.Null(result.ExceptionData);
            Assert.Equal(8m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'RICE25'"));
            Assert.Equal(800m, Value("SELECT decValue FROM tblInvExt WHERE strPartNumber = 'RICE25'"));
            Assert.Equal(50m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'RICE1'"));
            Assert.Equal(200m, Value("SELECT decValue FROM tblInvExt WHERE strPartNumber = 'RICE1'"));
            // The journal's lines net to zero, and the 200 moves from the bulk asset account (1000
            // to 800) to the packed one (0 to 200).
            Assert.Equal(0m, Value("SELECT SUM(decAmount) FROM tblJournalEnt WHERE lngJourID = " + result.JournalID));
            Assert.Equal(800m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1200'"));
            Assert.Equal(200m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1210'"));
            // The two item lines leave two tracking rows.
            Assert.Equal(2m, Value("SELECT COUNT(*) FROM tblInvTrackingDT"));
            // The saved document reads back with both its lines and with the journal ID the filing
            // returned.
            Assert.Equal(2, (await db.GetInvRepackDocEntities("IRP-000000001")).Count());
            Assert.Equal(result.JournalID, (await db.GetInvRepackDoc("IRP-000000001")).JourID);
        }

        [Fact]
        public async Task RepackingMoreThanIsOnHandRecordsNothing()
        {
            // Eleven bags exceed the 10 on hand; with negative stock off the filing returns its
            // error in ExceptionData rather than throwing, and the message names the item.
            var result = await new InvRepackingDB().FileRecordInvRepacking(Repack(11));

            Assert.Contains("RICE25", result.ExceptionData.Message);
            // Stock, journal and document tables are all as seeded, so nothing of the failed
            // repacking is kept.
            Assert.Equal(10m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'RICE25'"));
            Assert.Equal(0m, Value("SELECT COUNT(*) FROM tblJournal"));
            Assert.Equal(0m, Value("SELECT COUNT(*) FROM tblInvRepackDoc"));
        }
    }
}
