// 012's SalesImportExportDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: recurring invoices imported from sheet rows and exported back, sales order sheet rows
// imported as orders under the next order numbers with their lines, and an EDI order's store looked up.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    /// <summary>
    /// The class shares the SqlServer collection fixture. The constructor seeds a customer, an
    /// item, the company options and a customer store before each test.
    /// </summary>
    [Collection("SqlServer")]
    public class SalesImportExportRepositoryTests
    {
        /// <summary>
        /// This connection string is kept for the Run and Value helpers, which reach the tables
        /// directly. SalesImportExportDB is built without it.
        /// </summary>
        private readonly string _connection;

        public SalesImportExportRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            // C1's description "Cafe One" is what appears as the customer name. P1 sells in boxes
            // with 12 stock units per box. intReqRec is 7, and store number "0042" belongs to C1's
            // "Harbour store".
            Run("INSERT INTO tblCustomers (strCustName, strCustDesc, strStreet1, strCity, strTerm) VALUES ('C1', 'Cafe One', 'Main St 1', 'Aarhus', '30 Days');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strSellUnit, decSellFromStock, strSellStockUnit) VALUES ('P1', 'Coffee', 1, 'Box', 12, 'Each');" +
                "INSERT INTO tblCoOpts (intReqRec) VALUES (7);" +
                "INSERT INTO tblCustomerLoc (strCustName, strLocName, strNumber) VALUES ('C1', 'Harbour store', '0042')");
        }

        /// <summary>
        /// Run opens a connection for each statement and disposes it, so every call stands alone.
        /// </summary>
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
        /// Value returns the first column of the first row as an object, and the caller converts
        /// it.
        /// </summary>
        private object Value(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public async Task RecurringInvoiceRowsAreImportedAndExportedBack()
        {
            var db = new SalesImportExportDB();
            // Both rows carry the same RecurringName, so they become two lines of one recurring
            // invoice. The header count of 1 below confirms this.
            foreach (decimal quantity in new[] { 2m, 3m })
                await db.ImportInvoiceRecurring(new SalesREEntity { RecurringName = "Monthly", CustomerNumber = "C1", PaidBy = "Account", Total = 500, InventoryNumber = "P1", Location = "Main", Quantity = quantity, PriceEaInc = 100, LineTotInc = quantity * 100 });

            var rows = (await db.GetInvoiceRecurring()).ToList();
            Assert.Equal(2, rows.Count);
            // CustomerName is filled from the customer's description, not from the customer number
            // in the sheet.
            Assert.All(rows, r => Assert.Equal("Cafe One", r.CustomerName));
            Assert.Equal(new[] { 2m, 3m }, rows.Select(r => r.Quantity));
            // The second line's stock quantity is 3 boxes × 12 = 36.
            Assert.Equal(36m, Convert.ToDecimal(Value("SELECT decStockQty FROM tblSalesREDT WHERE intLineNo = 2")));
            Assert.Equal(1, Convert.ToInt32(Value("SELECT COUNT(*) FROM tblSalesRE")));
        }

        [Fact]
        public async Task SalesOrderSheetRowsBecomeOrdersWithTheirLines()
        {
            var db = new SalesImportExportDB();
            // Each sheet row carries its document number, line number and quantity, with line
            // totals at 10 per unit.
            OrderDocEntity Row(string document, int line, decimal quantity) => new OrderDocEntity
            {
                DocumentNumber = document, CustomerNumber = "C1", JournalDate = new DateTime(2026, 3, 2), Reference = "PO 7", InventoryNumber = "P1", Location = "Main", LineNumber = line, Quantity = quantity, Type = 1, LineTotExc = quantity * 10, LineTotInc = quantity * 10,
            };

            // The last argument is true on the first row of X1 and of X2, and false on X1's second
            // row. The result is two orders, the first with two lines.
            Assert.Equal("Success", await db.ImportSalesOrderStandard(Row("X1", 1, 2), "", "ADMIN", true));
            Assert.Equal("Success", await db.ImportSalesOrderStandard(Row("X1", 2, 3), "", "ADMIN", false));
            // The "JD" passed here appears inside the generated number, as SO-JD-000000002.
            Assert.Equal("Success", await db.ImportSalesOrderStandard(Row("X2", 1, 1), "JD", "ADMIN", true));

            var orders = (await db.GetOrderDocData(new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), "dteJournalDate", true, 1)).OrderBy(o => o.DocumentNumber).ToList();
            // The sheet's own numbers X1 and X2 are replaced by SO numbers taken from a nine-digit
            // counter in import order.
            Assert.Equal(new[] { "SO-000000001", "SO-JD-000000002" }, orders.Select(o => o.DocumentNumber));
            Assert.StartsWith("Cafe One", orders[0].SoldTo);
            // The required date is the journal date plus intReqRec, which gives seven days later.
            Assert.Equal(new DateTime(2026, 3, 9), orders[0].Required);
            Assert.Equal(2, Convert.ToInt32(Value("SELECT COUNT(*) FROM tblOrderDocDT WHERE strOrdDocID = 'SO-000000001'")));
            Assert.Equal(36m, Convert.ToDecimal(Value("SELECT decStockQty FROM tblOrderDocDT WHERE strOrdDocID = 'SO-000000001' AND intLineNo = 2")));
            // The customer's open orders add up all three line totals: 20 + 30 + 10 = 60.
            Assert.Equal(60m, Convert.ToDecimal(Value("SELECT decOpenOrders FROM tblCustomers WHERE strCustName = 'C1'")));
        }

        [Fact]
        public async Task EdiStoreIsFoundByItsNumber()
        {
            // GetStoreInfo finds the store by its number and returns the customer and location
            // name.
            var store = (await new SalesImportExportDB().GetStoreInfo("0042")).Single();
            Assert.Equal("C1", store.CustomerName);
            Assert.Equal("Harbour store", store.LocationName);
        }
    }
}
