// 012's POSDrawersDB on its local path: a drawer set up, assigned with its opening cash and closed
// short, the shortage posted against its over/short account; on the SQL Server stand-in.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Helpers;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities.PointOfSale;
using Xunit;

namespace Palladium.Tests.Repository.PointOfSale
{
    /// <summary>
    /// Each instance opens its database through RepositoryDatabase.Open, which also sets the shared
    /// connection string used by POSDrawersDB.
    /// </summary>
    [Collection("SqlServer")]
    public class DrawersRepositoryTests
    {
        readonly string _cnnString;

        public DrawersRepositoryTests(SqlServerFixture server)
        {
            // Seeds till cash 1050 at 100, over/short 6900 at 0, current earnings 3900 (flagged
            // bitLinkCEarnings) and a Cash tender posting to 1050. No drawer row is seeded; the
            // test creates it.
            _cnnString = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkCEarnings) VALUES ('1050', 'Till cash', 1, 1, 100, 0), ('6900', 'Cash over/short', 5, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 0, 1);" +
                "INSERT INTO tblTenderTypes (strName, intGLNumber, bitInActive, intDisplayOrder) VALUES ('Cash', '1050', 0, 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Reads one scalar as a decimal; a query with no rows yields 0.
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

        [Fact]
        public async Task DrawerClosedShortPostsTheShortageAndCannotBeAssignedTwiceOrDeletedWhileOpen()
        {
            var db = new POSDrawersDB();
            // Saves TILL1 with 6900 as its over/short account and Cash marked used. The allocation
            // list for the drawer should then name only that tender.
            await db.SavePOSDrawerData(new POSDrawerEntity { DrawerName = "TILL1", OverShort = "6900", LocName = "SHOP", pOSDrTenderTypesEntityList = new List<POSDrTenderTypesEntity> { new POSDrTenderTypesEntity { TenderTypeName = "Cash", IsUsed = true } } });
            Assert.Equal("Cash", (await db.GetPOSDrsAssignAllocation("TILL1")).Single().Name);

            // Opens a new session with 100 opening cash held in the Cash tender.
            var assign = new POSDrawerAssignHelper { DrawerName = "TILL1", AssignedUser = "ANN", CashTender = "Cash", OpenCash = 100m, DrawerSessionId = Guid.NewGuid(), SessionDate = new DateTime(2026, 3, 10) };
            await db.SavePOSDrawerAssign(assign);
            // While the drawer is assigned, both a second assign of the same drawer and a delete
            // must throw InvalidUserOperationException.
            await Assert.ThrowsAsync<InvalidUserOperationException>(() => db.SavePOSDrawerAssign(assign));
            await Assert.ThrowsAsync<InvalidUserOperationException>(() => db.DeletePOSDrawer("TILL1"));

            // No sales have been made, so the expected amount equals the opening 100. Setting
            // Actual to 95 makes the count 5 short.
            var cash = (await db.GetPOSDrsSplitPmtData("TILL1")).Single();
            Assert.Equal(100m, cash.DrawerAmount);
            cash.Actual = 95m;
            // CashOutDrawer runs before CloseDrawer. CloseDrawer gets the counted tender list
            // carrying Actual = 95.
            await db.CashOutDrawer("TILL1");
            await db.CloseDrawer(new POSCloseDrawerHelperEntity { DrawerName = "TILL1", TenderTypesEntities = new ObservableCollection<POSDrsSplitPmtEntity> { cash } });

            // Worked example: till cash drops from 100 to 95, the 5 shortage lands on 6900 (0 →
            // 5), and decOvSht stores actual minus expected, 95 − 100 = −5.
            Assert.Equal(95m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1050'"));
            Assert.Equal(5m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '6900'"));
            Assert.Equal(-5m, Value("SELECT decOvSht FROM tblPOSDrs"));
            // Once closed, the drawer is no longer listed, and deleting it now returns "Success".
            Assert.Empty(await db.GetPOSDrawers());
            Assert.Equal("Success", await db.DeletePOSDrawer("TILL1"));
        }
    }
}
