// 012's POSDashboardDB on its local path: a POS sale paid in cash is posted, settled at once and
// counted in the drawer session's takings; on the SQL Server stand-in.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.PointOfSale
{
    /// <summary>
    /// Opened through RepositoryDatabase.Open, so POSDashboardDB and POSDrawersDB use this
    /// database.
    /// </summary>
    [Collection("SqlServer")]
    public class POSSaleRepositoryTests
    {
        /// <summary>
        /// Static, so every instance seeds its drawer row with the same session id.
        /// </summary>
        static readonly Guid Session = Guid.NewGuid();
        readonly string _cnnString;

        public POSSaleRepositoryTests(SqlServerFixture server)
        {
            // All four ledger accounts start at 0. Debtors 1100 is flagged bitLinkAR. COFFEE is
            // type 5 earning into 4000. TILL1 is seeded at status 0 on Session with 50 opening and
            // current value and an assigned user.
            _cnnString = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkAR, bitLinkCEarnings) VALUES " +
                "('1050', 'Till cash', 1, 1, 0, 0, 0), ('1100', 'Debtors', 1, 0, 0, 1, 0), ('4000', 'Sales', 4, 0, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 0, 0, 1);" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('CASH', 'Cash sales');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, intGLRevenue) VALUES ('COFFEE', 'Coffee', 5, '4000');" +
                "INSERT INTO tblTenderTypes (strName, intGLNumber, bitInActive, intDisplayOrder) VALUES ('Cash', '1050', 0, 1);" +
                "INSERT INTO tblPOSDrTenderTypes (strDrawerName, strTenderTypeName, bitUsed) VALUES ('TILL1', 'Cash', 1);" +
                "INSERT INTO tblPOSDrs (strDrawerName, intStatus, uidSessionID, decOpenVal, decCurrentVal, strAssignedUser) VALUES ('TILL1', 0, '" + Session + "', 50, 50, 'ANN')", cn))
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

        [Fact]
        public async Task CashSaleIsSettledAtOnceAndTheDrawerHoldsItsCash()
        {
            // A 30 sale tendered with 40 cash, so 10 is given back as change.
            var sale = new SalesHelperEntity
            {
                TransactionType = (byte)ARSalesType.Invoice, DocumentNumber = "POS1", CustName = "CASH", JournalDate = new DateTime(2026, 3, 10), UserName = "ANN", PL_POSDrawerSessionID = Session.ToString(),
                SubTotal = 30m, Total = 30m, SplitPaymentChangeAmount = 10m,
                SalesEntities = new ObservableCollection<SalesEntity> { new SalesEntity { Number = "COFFEE", Qty = 1m, Price = 30m, Amount = 30m } },
                SplitPaymentTenderTypeEntities = new ObservableCollection<TenderTypesEntity> { new TenderTypesEntity { Name = "Cash", MethodAmount = 40m } },
            };
            var db = new POSDashboardDB();
            // Both flags are false.
            await db.ProcessInvoice(sale, false, false);

            // Worked example: till cash ends at 30 (40 tendered − 10 change). Debtors ends at 0
            // and the one customer transaction is settled, so the invoice was paid at once.
            Assert.Equal(30m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1050'"));
            Assert.Equal(0m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1100'"));
            Assert.Equal(1m, Value("SELECT COUNT(*) FROM tblCustTrans WHERE bitSettled = 1"));
            // Cash balance 80 = 50 opening + 30 sale. The split-payment row shows 30 taken and 80
            // expected in the drawer.
            Assert.Equal(80m, await db.GetPOSDrsCashBalanceByuidSessionID(Session.ToString()));
            var cash = (await new POSDrawersDB().GetPOSDrsSplitPmtData("TILL1")).Single();
            Assert.Equal(30m, cash.decTotal);
            Assert.Equal(80m, cash.DrawerAmount);
            // Expected to return true for the document number just posted when the second argument
            // is set.
            Assert.True(await db.CheckDocumentIsAvailable("POS1", true));
        }
    }
}
