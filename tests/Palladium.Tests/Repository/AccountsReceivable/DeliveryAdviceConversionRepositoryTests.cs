// 012's SalesDB.UpdateSalesOrdersAfterConversion (ssp_ConvertDAToInvSO) on a CreateDB company
// database on the SQL Server stand-in: an invoice that takes up all of one delivery advice and
// part of another clears the first and its sales order and leaves
// the second open with what remains.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.Repository.AccountsReceivable
{
    /// <summary>
    /// Shares the SqlServer collection and its fixture, so it does not run in parallel with the
    /// other repository classes.
    /// </summary>
    [Collection("SqlServer")]
    public class DeliveryAdviceConversionRepositoryTests
    {
        /// <summary>
        /// Set once per test in the constructor. Run and Value each open their own short-lived
        /// connection with it.
        /// </summary>
        private readonly string _connection;

        public DeliveryAdviceConversionRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            Run("INSERT INTO tblOrderDoc (strOrdDocID, intDocType, strCustName, bitCleared) VALUES ('SO-1', 1, 'C1', 0), ('SO-2', 1, 'C1', 0);" +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, decQty, decQtyRemaining) VALUES ('SO-1', 1, 'P1', 4, 0), ('SO-2', 1, 'P1', 6, 0);" +
                "INSERT INTO tblOrderDocDA (strOrdDADocID, strOrdDocID, strCustName, bitCleared, strUserName) VALUES ('DA-1', 'SO-1', 'C1', 0, 'CLERK'), ('DA-2', 'SO-2', 'C1', 0, 'CLERK');" +
                "INSERT INTO tblOrderDocDADT (strOrdDADocID, intLineNo, strPartNumber, decQty, decQtyRemain, decStockQty, decStockDAQtyRemain) VALUES ('DA-1', 1, 'P1', 4, 4, 4, 4), ('DA-2', 1, 'P1', 6, 6, 6, 6);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName) VALUES ('IN-1', 'C1');" +
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, decQty, decStockQty, strOrdDADocID, intDALineNo) VALUES ('IN-1', 1, 'P1', 4, 4, 'DA-1', 1), ('IN-1', 2, 'P1', 2, 2, 'DA-2', 1)");
        }

        /// <summary>
        /// Executes a batch for its side effects only, on a connection that is opened and disposed
        /// per call.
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
        /// ExecuteScalar returns the first column of the first row: DBNull.Value for a NULL column,
        /// or null when there are no rows. The invoice's sales-order check relies on the DBNull
        /// case.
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
        public async Task InvoicedAdvicesAndTheirOrdersAreCleared()
        {
            // The call must report true before any table is checked. The user name passed here
            // should end up on the cleared advice.
            Assert.True(await new SalesDB().UpdateSalesOrdersAfterConversion(false, "IN-1", "ADMIN"));

            // DA-1 had 4 units and all 4 were invoiced, so it is cleared and stamped with the
            // caller's user in place of the seeded one. Its order SO-1 is cleared with it.
            Assert.True(Convert.ToBoolean(Value("SELECT bitCleared FROM tblOrderDocDA WHERE strOrdDADocID = 'DA-1'")));
            Assert.Equal("ADMIN", Value("SELECT strUserName FROM tblOrderDocDA WHERE strOrdDADocID = 'DA-1'"));
            Assert.True(Convert.ToBoolean(Value("SELECT bitCleared FROM tblOrderDoc WHERE strOrdDocID = 'SO-1'")));
            // DA-2 gave only 2 of its 6 units, so 6 − 2 = 4 remain. The advice stays open, and so
            // does SO-2.
            Assert.False(Convert.ToBoolean(Value("SELECT bitCleared FROM tblOrderDocDA WHERE strOrdDADocID = 'DA-2'")));
            Assert.Equal(4m, Convert.ToDecimal(Value("SELECT decQtyRemain FROM tblOrderDocDADT WHERE strOrdDADocID = 'DA-2'")));
            Assert.False(Convert.ToBoolean(Value("SELECT bitCleared FROM tblOrderDoc WHERE strOrdDocID = 'SO-2'")));
            // Made from two advices, the invoice is not given one sales order.
            Assert.Equal(DBNull.Value, Value("SELECT strOrdDocID FROM tblInvoiceDoc WHERE strInvDocID = 'IN-1'"));
        }

        [Fact]
        public async Task AdvicesConvertedTogetherLoadWithTheLinesOfEach()
        {
            // The list the sales screen passes for the advices checked in the picker.
            var db = new SalesDB();

            // A comma-joined list of advice numbers is accepted as one argument. The header that
            // comes back carries the customer both advices share.
            Assert.Equal("C1", (await db.GetOrderDocDA("DA-1,DA-2"))?.CustName);
            // The tuples are compared in sequence, so the lines must come back DA-1 then DA-2,
            // each with its own seeded quantity (4 and 6).
            Assert.Equal(new[] { ("DA-1", 4m), ("DA-2", 6m) }, (await db.GetOrderDocDADT("DA-1,DA-2", true)).Select(l => (l.OrdDADocID, l.Qty)));
        }
    }
}
