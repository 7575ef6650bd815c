// 012's SalesDB on its local path, on a CreateDB company database on the SQL Server stand-in: an
// invoice posts its balanced journal (receivable, revenue, tax, cost of sales) and takes the stock.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.AccountsReceivable
{
    [Collection("SqlServer")]
    public class SalesRepositoryPostingTests
    {
        /// <summary>
        /// Kept so the Value helper can query balances after each posting, outside the repository's
        /// own connections.
        /// </summary>
        readonly string _cnnString;

        public SalesRepositoryPostingTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            // Seeds a chart of accounts, one customer, one stock item with its revenue, asset and
            // cost-of-sales accounts, 10 units worth 500 at one location, and a 15% tax code whose
            // sales account is 2200. The Stock and Current earnings accounts both start at 500, so
            // the assertions can read off the movements.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkAR, bitLinkCEarnings) VALUES " +
                "('1000', 'Bank', 1, 1, 0, 0, 0), ('1100', 'Debtors', 1, 0, 0, 1, 0), ('1200', 'Stock', 1, 0, 500, 0, 0), ('2200', 'VAT', 2, 0, 0, 0, 0), ('4000', 'Sales', 4, 0, 0, 0, 0), ('5000', 'Cost of sales', 5, 0, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 500, 0, 1);" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Cash Customer');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, intGLRevenue, intGLAsset, intGLExpCOGS) VALUES ('KETTLE', 'Kettle', 1, '4000', '1200', '5000');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('KETTLE', 'SHOP', 10, 10, 500);" +
                "INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, decRate) VALUES ('S', 'VAT', 15); INSERT INTO tblTaxDef (strTaxName, intSalesAcct) VALUES ('VAT', '2200')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Runs one scalar query on its own connection and converts the result to decimal. COUNT(*)
        /// results therefore compare as decimals too.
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
        /// Every sale is 2 units at 115 each, including tax: 230 in total, 30 of it tax on a 200
        /// subtotal, at a unit cost of 50. An invoice and a credit note built here carry the same
        /// figures and differ only in type and number.
        /// </summary>
        static SalesHelperEntity Sale(ARSalesType type, string number, string part = "KETTLE") => new SalesHelperEntity
        {
            TransactionType = (byte)type, DocumentNumber = number, CustName = "C1", JournalDate = new DateTime(2026, 3, 10), IsOnAccount = true, UserName = "ANN",
            SubTotal = 200m, VAT = 30m, Total = 230m,
            SalesEntities = new ObservableCollection<SalesEntity> { new SalesEntity { Number = part, Qty = 2m, StockQty = 2m, Price = 115m, Amount = 230m, Tax = 30m, TaxCode = "S", Cost = 50m, Location = "SHOP" } },
        };

        [Fact]
        public async Task InvoicePostsABalancedJournalAndTheCustomerOwesItUntilACreditNoteTakesItBack()
        {
            var db = new SalesDB();
            // The invoice's result is not inspected; its effects are checked through the journal,
            // the account balances and the stock.
            var invoice = await db.ProcessInvoice(Sale(ARSalesType.Invoice, "INV1"));

            // The journal is looked up by document number, so the test does not rely on what
            // ProcessInvoice returns.
            long journal = (await db.GetJournalId("INV1", 0)).Single().JournalId;
            Assert.True(journal > 0);
            // A balanced journal sums to zero. The expected entries are 230 to debtors, −200 to
            // sales, −30 to tax, then +100 cost of sales (2 × 50) and −100 stock.
            Assert.Equal(0m, Value("SELECT SUM(decAmount) FROM tblJournalEnt WHERE lngJourID = " + journal));
            Assert.Equal(230m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1100'"));
            Assert.Equal(30m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '2200'"));
            Assert.Equal(200m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '4000'"));
            // Stock falls from 500 to 400 by the 2 × 50 cost. The current-earnings account rises
            // from 500 to 600 by the profit of 200 revenue minus 100 cost.
            Assert.Equal(400m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1200'"));
            Assert.Equal(600m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '3900'"));
            // On hand drops from 10 to 8 by the line's stock quantity of 2.
            Assert.Equal(8m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'KETTLE'"));
            Assert.Equal(230m, (await db.GetInvoiceDoc("INV1")).Total);
            // The receipts side must see the invoice as one open item for the customer, with 230
            // still due on the customer's balance.
            Assert.Single(await new ReceiptsDB().GetReceiptsData("C1", new DateTime(2026, 3, 10), "", false));
            Assert.Equal(230m, (await new ReceiptsDB().GetCustData("C1")).BalDue);

            // A credit note with the same figures reverses all three checked effects. Debtors
            // return to 0, stock to 10 units, and current earnings to its opening 500.
            await db.ProcessInvoice(Sale(ARSalesType.CreditNote, "CN1"));
            Assert.Equal(0m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1100'"));
            Assert.Equal(10m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'KETTLE'"));
            Assert.Equal(500m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '3900'"));
        }

        [Fact]
        public async Task SaleOfAnUnknownItemOrWithoutARevenueAccountKeepsNothing()
        {
            var db = new SalesDB();
            // The missing item has to stop the posting with the inventory exception, before the
            // sale keeps anything.
            await Assert.ThrowsAsync<Palladium.Common.Helpers.InventoryNotFoundException>(() => db.ProcessInvoice(Sale(ARSalesType.Invoice, "INV2", "NOSUCH")));
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("UPDATE tblInv SET intGLRevenue = NULL", cn)) { cn.Open(); cmd.ExecuteNonQuery(); }
            await Assert.ThrowsAsync<AccountNotFoundException>(() => db.ProcessInvoice(Sale(ARSalesType.Invoice, "INV2")));
            // Neither failed sale may leave an invoice document, a journal or a stock movement
            // behind. The on-hand count stays at its seeded 10.
            Assert.Equal(0m, Value("SELECT COUNT(*) FROM tblInvoiceDoc"));
            Assert.Equal(0m, Value("SELECT COUNT(*) FROM tblJournal"));
            Assert.Equal(10m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'KETTLE'"));
        }
    }
}
