// 012's POSDrawerDropDB and POSPayoutDB on their local path: cash leaving a drawer session by a drop
// and by a payout to a vendor, on a CreateDB company database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities.PointOfSale;
using Xunit;

namespace Palladium.Tests.Repository.PointOfSale
{
    /// <summary>
    /// Classes in the "SqlServer" collection do not run in parallel with each other. The
    /// constructor calls RepositoryDatabase.Open, which also sets the shared mSysVariables
    /// connection string, so repositories built with no arguments work on the database it returns.
    /// </summary>
    [Collection("SqlServer")]
    public class DrawerCashRepositoryTests
    {
        /// <summary>
        /// Static, so every instance seeds its drawer row with the same session id. Some calls take
        /// it as a Guid and others as a string.
        /// </summary>
        static readonly Guid Session = Guid.NewGuid();
        readonly string _cnnString;

        public DrawerCashRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            // Seed data: till cash 1050 and creditors 2000 (flagged bitLinkAP) each start at 100.
            // The Cash tender posts to 1050 and is enabled for TILL1. TILL1 is open on Session
            // with opening and current value 100.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkAP) VALUES ('1050', 'Till cash', 1, 1, 100, 0), ('2000', 'Creditors', 2, 0, 100, 1);" +
                "INSERT INTO tblTenderTypes (strName, intGLNumber, bitInActive, intDisplayOrder) VALUES ('Cash', '1050', 0, 1);" +
                "INSERT INTO tblPOSDrTenderTypes (strDrawerName, strTenderTypeName, bitUsed) VALUES ('TILL1', 'Cash', 1);" +
                "INSERT INTO tblVendors (strVendName, strCurrency) VALUES ('V1', 'ZAR');" +
                "INSERT INTO tblPOSDrs (strDrawerName, intStatus, uidSessionID, decOpenVal, decCurrentVal) VALUES ('TILL1', 1, '" + Session + "', 100, 100)");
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
        /// Returns the first column of the first row as a decimal. A query with no rows gives null
        /// from ExecuteScalar, which Convert turns into 0.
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
        public async Task DropAndPayoutLeaveTheDrawerAndThePayoutPostsAgainstTheVendor()
        {
            var drops = new POSDrawerDropDB();
            // TILL1 has exactly one tender in use, so Single also checks that the session lookup
            // returns it only once.
            var cash = (await drops.GetTenderTypesBySeesionID(Session.ToString())).Single();
            Assert.True(cash.IsCash);
            // A drop of 30 to the safe. The drop total read back for Cash is expected to be
            // exactly that 30.
            await drops.UpdateDrawerTables(30m, Session, "Cash", "to safe");
            Assert.Equal(30m, await drops.GetTotalPOSDrsCash(Session.ToString(), "Cash"));

            var payouts = new POSPayoutDB();
            // A cash payout of 20 from account 1050 to vendor V1. With PYNumber "PY", the first
            // document is expected to be numbered "PY1".
            var payout = await payouts.RecordPaymentProcess(new POSPayoutEntity { VendCode = "V1", Amount = 20m, DocDate = new DateTime(2026, 3, 10), Account = "1050", PaymentTypeName = "Cash", PYNumber = "PY", POSDrawerSessionID = Session.ToString() });
            Assert.Equal("PY1", payout.DocNumber);
            // Worked example: 100 opening − 30 drop − 20 payout = 50, in both the available
            // balance and decCurrentVal. Each ledger account falls by 20 (100 → 80): the drop does
            // not touch the ledger, but the payout reduces till cash and the linked creditors
            // balance.
            Assert.Equal(50m, await payouts.GetPOSDrsAvailBalByuidSessionID(Session.ToString(), "Cash"));
            Assert.Equal(50m, Value("SELECT decCurrentVal FROM tblPOSDrs"));
            Assert.Equal(80m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1050'"));
            Assert.Equal(80m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '2000'"));

            // A session id with no drawer row must throw rather than quietly update nothing.
            await Assert.ThrowsAsync<InvalidOperationException>(() => drops.UpdateDrawerTables(5m, Guid.NewGuid(), "Cash", ""));
        }
    }
}
