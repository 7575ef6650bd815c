// 012's OpeningBalancesDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: a customer's opening invoice becomes a transaction and its balance due, the same
// document twice is reported as a duplicate; an item's opening stock moves on hand, value and the
// opening figures, and an unknown item is reported.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Ledger
{
    /// <summary>
    /// Shares the SqlServer collection's fixture; each test starts from one customer and one item.
    /// </summary>
    [Collection("SqlServer")]
    public class OpeningBalancesRepositoryTests
    {
        readonly string _cnnString;

        /// <summary>
        /// The item has a zero stock row at SHOP for the opening stock to move.
        /// </summary>
        public OpeningBalancesRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblCustomers (strCustName, strCustDesc, strTerm, strCurrency) VALUES ('C1', 'Corner Shop', '30D', 'ZAR');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType) VALUES ('KETTLE', 'Kettle', 1);" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('KETTLE', 'SHOP', 0, 0, 0)", cn))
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

        /// <summary>
        /// A fresh list on each call, so both calls submit the same invoice number OB-1.
        /// </summary>
        static List<OpeningBalanceEntity> Invoice() => new List<OpeningBalanceEntity>
        {
            new OpeningBalanceEntity { Name = "C1", InvNo = "OB-1", Amount = 450m, TransType = 1, TransTypeDT = 1, JournalDate = new DateTime(2026, 2, 28), DueDate = new DateTime(2026, 3, 31), Currency = "ZAR", UserName = "ANN" },
        };

        [Fact]
        public async Task OpeningInvoiceBecomesTheCustomersBalanceDueOnce()
        {
            var db = new OpeningBalancesDB();
            // The invoice is accepted and sets the customer's balance due to its 450.
            Assert.Equal("Success", await db.OpeningBalanceCustomers(Invoice()));
            Assert.Equal(450m, Value("SELECT decBalDue FROM tblCustomers WHERE strCustName = 'C1'"));

            // Submitting the same invoice number again returns "Error 2627:" followed by the
            // invoice number; 2627 is SQL Server's error number for a duplicate key.
            Assert.Equal("Error 2627:OB-1", await db.OpeningBalanceCustomers(Invoice()));
            // Only one customer transaction exists, so the repeat added nothing.
            Assert.Equal(1m, Value("SELECT COUNT(*) FROM tblCustTrans"));
        }

        [Fact]
        public void OpeningStockMovesTheItemAndAnUnknownItemIsReported()
        {
            var db = new OpeningBalancesDB();
            // Synchronous, unlike the customer method; six units worth 300 go in at SHOP.
            Assert.Equal("Success", db.OpeningBalanceInventory(new List<OpeningBalanceInvEntity> { new OpeningBalanceInvEntity { PartNumber = "KETTLE", Location = "SHOP", AdjQty = 6m, AdjVal = 300 } }));
            Assert.Equal(6m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'KETTLE'"));
            // The value lands as the opening value, and the item's total on hand follows the
            // location row.
            Assert.Equal(300m, Value("SELECT decOpenValue FROM tblInvExt WHERE strPartNumber = 'KETTLE'"));
            Assert.Equal(6m, Value("SELECT decSumOnHand FROM tblInv WHERE strPartNumber = 'KETTLE'"));

            // An unknown part number comes back as this text plus the number rather than as an
            // exception.
            Assert.Equal("Inventory item not found:NOSUCH", db.OpeningBalanceInventory(new List<OpeningBalanceInvEntity> { new OpeningBalanceInvEntity { PartNumber = "NOSUCH", Location = "SHOP", AdjQty = 1m } }));
        }
    }
}
