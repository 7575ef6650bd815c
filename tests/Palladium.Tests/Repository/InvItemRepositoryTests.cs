// 012's InvItemDB on its local path (items list, barcode loader, forecasting), on a CreateDB
// company database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository
{
    /// <summary>
    /// The class shares the SqlServer collection fixture. Each test seeds only the rows it needs
    /// through Run.
    /// </summary>
    [Collection("SqlServer")]
    public class InvItemRepositoryTests
    {
        /// <summary>
        /// This connection string is kept for Run and Read, which reach the tables directly.
        /// </summary>
        readonly string _cnnString;

        public InvItemRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Run opens and disposes a connection for each batch of statements.
        /// </summary>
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
        /// Read converts the scalar result with Convert.ChangeType. When the query returns no row,
        /// the result is null, which converts to null for string but throws InvalidCastException
        /// for a value type such as decimal.
        /// </summary>
        T Read<T>(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return (T)Convert.ChangeType(cmd.ExecuteScalar(), typeof(T));
            }
        }

        [Fact]
        public async Task ItemListHidesSecuredCategoriesAndShowsStockPerLocation()
        {
            // Category SAFE has a row in tblInvCatSec for one user, and P2 is in that category.
            // The list below is asked for by a different user.
            Run("INSERT INTO tblInvCatSec (strCategory, strUserName) VALUES ('SAFE', 'ann');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory) VALUES ('P1', 'Bolt', 'OPEN'); INSERT INTO tblInv (strPartNumber, strDesc, strCategory) VALUES ('P2', 'Safe', 'SAFE');" +
                "INSERT INTO tblInvLoc (strLocName, intType, strDesc) VALUES ('MAIN', 1, 'Main store'); INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decValue) VALUES ('P1', 'MAIN', 'STD', 12.5)");
            var db = new InvItemDB();

            // With false, that user's list leaves out P2 from the secured category, so only P1
            // remains.
            Assert.Equal(new[] { "P1" }, (await db.GetGridInventoryMaster(false, "bob")).Select(i => i.PartNumber));
            // With true, both items are returned, the secured one included.
            Assert.Equal(2, (await db.GetGridInventoryMaster(true, "bob")).Count());
            // The location details combine the tblInvLoc description with the account set and
            // value from tblInvExt.
            var location = (await db.GetInventoryLocationDetails("P1")).Single();
            Assert.Equal("Main store", location.Description);
            Assert.Equal("STD", location.AcctSet);
            Assert.Equal(12.5m, location.Value);
        }

        [Fact]
        public async Task BarcodeGoesSecondWhenTheItemHasOneAndAnUnknownItemIsRefused()
        {
            Run("INSERT INTO tblInv (strPartNumber, strDesc, strBarCode) VALUES ('P1', 'Bolt', '111')");
            var db = new InvItemDB();

            // P1 already has bar code 111. With the last argument true, "222" goes into
            // strBarCode2 and the first bar code stays as it is.
            await db.UpdateBarcode("222", "P1", true);
            Assert.Equal("222", Read<string>("SELECT strBarCode2 FROM tblInv WHERE strPartNumber = 'P1'"));
            Assert.Equal("111", Read<string>("SELECT strBarCode FROM tblInv WHERE strPartNumber = 'P1'"));
            // A part number that does not exist makes UpdateBarcode throw
            // InvalidOperationException.
            await Assert.ThrowsAsync<InvalidOperationException>(() => db.UpdateBarcode("333", "NONE", false));
        }

        [Fact]
        public async Task ForecastCountsWhatWentOutInThePeriodAndSavesLevelsAtTheLocation()
        {
            // P1 has two outgoing movements at MAIN, 30 inside the requested period and 99 outside
            // it.
            Run("INSERT INTO tblInv (strPartNumber, strDesc) VALUES ('P1', 'Bolt'); INSERT INTO tblInvExt (strPartNumber, strLocName, decMaxLevel) VALUES ('P1', 'MAIN', 5);" +
                "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate) VALUES (1, '2026-03-10'); INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate) VALUES (2, '2025-01-10');" +
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, strPartNumber, strLocName, decQtyOut) VALUES (1, 'P1', 'MAIN', 30); INSERT INTO tblInvTrackingDT (lngInvTrackID, strPartNumber, strLocName, decQtyOut) VALUES (2, 'P1', 'MAIN', 99)");
            var db = new InvItemDB();

            var row = (await db.LoadInvForecastingData(new GetInvForecastingSetEntity { IsCompanyChecked = false, Location = "MAIN", StartDate = new DateTime(2026, 3, 1), FinishDate = new DateTime(2026, 3, 31) })).Single();
            // Only the movement inside the period is counted, so Qty is 30 and the 99 is excluded.
            Assert.Equal(30m, row.Qty);
            // Before saving, the row is marked selected and given its location. The new levels are
            // written to the Display fields.
            row.SelectAll = true;
            row.Location = "MAIN";
            row.DisplayNewMinimunLevel = 4m;
            row.DisplayNewMaxQty = 20m;
            // The maximum level seeded as 5 is replaced by 20, and the minimum level is set to 4.
            await db.UpdateForecastingInformation(new[] { row });
            Assert.Equal(20m, Read<decimal>("SELECT decMaxLevel FROM tblInvExt WHERE strPartNumber = 'P1' AND strLocName = 'MAIN'"));
            Assert.Equal(4m, Read<decimal>("SELECT decMinimumLevel FROM tblInvExt WHERE strPartNumber = 'P1' AND strLocName = 'MAIN'"));
        }
    }
}
