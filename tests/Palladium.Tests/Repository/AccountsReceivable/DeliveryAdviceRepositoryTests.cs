// 012's DeliveryAdviceDB on its local path: stock delivered on an order before invoicing, posted
// from stock to the delivery advice account, and taken back when the advice is removed.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.AccountsReceivable
{
    /// <summary>
    /// Shares the SqlServer collection and its fixture, so it does not run in parallel with the
    /// other repository classes.
    /// </summary>
    [Collection("SqlServer")]
    public class DeliveryAdviceRepositoryTests
    {
        /// <summary>
        /// Connection string for the seed batch and for every Value query.
        /// </summary>
        readonly string _cnnString;

        /// <summary>
        /// Stock account 1200 and location SHOP both hold 500 for 10 units on hand, a cost of 50 a
        /// unit. Account 1250 is flagged bitLinkDelAdvice, 1100 is flagged for receivables and 3900
        /// for current earnings. KETTLE maps its asset, revenue and cost accounts to 1200, 4000 and
        /// 5000. Sales order SO1 has one line of 3 units still remaining.
        /// </summary>
        public DeliveryAdviceRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkDelAdvice) VALUES ('1200', 'Stock', 1, 0, 500, 0), ('1250', 'Goods delivered not invoiced', 1, 0, 0, 1), ('1100', 'Debtors', 1, 0, 0, 0), ('4000', 'Sales', 4, 0, 0, 0), ('5000', 'Cost of sales', 5, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 500, 0);UPDATE tblAccounts SET bitLinkAR = 1 WHERE intGLNumber = '1100'; UPDATE tblAccounts SET bitLinkCEarnings = 1 WHERE intGLNumber = '3900';" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, intGLAsset, intGLRevenue, intGLExpCOGS) VALUES ('KETTLE', 'Kettle', 1, '1200', '4000', '5000'); INSERT INTO tblCustomers (strCustName) VALUES ('C1');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('KETTLE', 'SHOP', 10, 10, 500);" +
                "INSERT INTO tblOrderDoc (strOrdDocID, strCustName, intDocType, bitCleared) VALUES ('SO1', 'C1', 1, 0);" +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, decQty, decQtyRemaining, decStockQty, decStockQtyRemain) VALUES ('SO1', 1, 'KETTLE', 'SHOP', 3, 3, 3, 3)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Each query returns one scalar converted to decimal, including COUNT(*) results.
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
        public async Task DeliveredStockMovesToTheClearingAccountAtCostAndComesBackWhenTheAdviceIsRemoved()
        {
            var db = new DeliveryAdviceDB();
            // Delivers 2 of the order's 3 units under the number prefix DA.
            var da = await db.ProcessDeliveryAdvice(new DAHelperEntity { CustNumber = "C1", SONumber = "SO1", DANumber = "DA", DocDate = new DateTime(2026, 3, 10),
                OrderDocDADTData = new ObservableCollection<OrderDocDADTEntity> { new OrderDocDADTEntity { LineNo = 1, PartNumber = "KETTLE", Location = "SHOP", Qty = 2, StockQty = 2 } } });

            // The number is built from the prefix DA plus the first sequence value.
            Assert.Equal("DA1", da.DocNumber);
            // At 50 a unit, the 2 units move 100 of cost onto 1250. The location's value drops 500
            // − 100 = 400, and the order line has 3 − 2 = 1 left.
            Assert.Equal(100m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1250'"));
            Assert.Equal(400m, Value("SELECT decValue FROM tblInvExt"));
            Assert.Equal(1m, Value("SELECT decQtyRemaining FROM tblOrderDocDT"));

            // Removing the advice with a reason code undoes the posting on the next day. 1250
            // returns to 0, the location to 500 and 10 units, and the order line to 3 remaining.
            await db.RemoveDocumentDML(new CustomSetDARemoveDocumentEntity { DocNumber = "DA1", SOReasonCode = "WRONG", DocDate = new DateTime(2026, 3, 11) });
            Assert.Equal(0m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1250'"));
            Assert.Equal(500m, Value("SELECT decValue FROM tblInvExt"));
            Assert.Equal(10m, Value("SELECT decOnHand FROM tblInvExt"));
            Assert.Equal(3m, Value("SELECT decQtyRemaining FROM tblOrderDocDT"));
        }

        [Fact]
        public async Task InvoiceOfDeliveredStockTakesItsCostFromTheDeliveryAdviceAccount()
        {
            // Delivers the same 2 units first, so the invoice below can refer to the advice
            // through ExistingDANumber.
            var da = await new DeliveryAdviceDB().ProcessDeliveryAdvice(new DAHelperEntity { CustNumber = "C1", SONumber = "SO1", DANumber = "DA", DocDate = new DateTime(2026, 3, 10),
                OrderDocDADTData = new ObservableCollection<OrderDocDADTEntity> { new OrderDocDADTEntity { LineNo = 1, PartNumber = "KETTLE", Location = "SHOP", Qty = 2, StockQty = 2 } } });
            // Invoices the 2 delivered units on account, naming the advice.
            await new SalesDB().ProcessInvoice(new SalesHelperEntity { TransactionType = 0, DocumentNumber = "INV1", CustName = "C1", JournalDate = new DateTime(2026, 3, 12), IsOnAccount = true, ExistingDANumber = da.DocNumber,
                SalesEntities = new ObservableCollection<SalesEntity> { new SalesEntity { Number = "KETTLE", Qty = 2, StockQty = 2, Amount = 240m, Cost = 60m, Location = "SHOP" } } });

            // 1250 is emptied, and cost of sales gets the advice's 100 rather than a figure from
            // the line's Cost of 60. On hand falls only once, 10 − 2 = 8, and the one advice is
            // marked cleared.
            Assert.Equal(0m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1250'"));
            Assert.Equal(100m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '5000'"));
            Assert.Equal(8m, Value("SELECT decOnHand FROM tblInvExt"));
            Assert.Equal(1m, Value("SELECT COUNT(*) FROM tblOrderDocDA WHERE bitCleared = 1"));
        }
    }
}
