// 012's SalesDocPickerDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: the order picker lists open orders only, and converting an order to an invoice takes
// what the invoice took off the order's lines until the order is cleared.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Pickers
{
    /// <summary>
    /// The constructor runs before each test and seeds C1, KETTLE with 10 units worth 500 at SHOP,
    /// and the accounts that posting invoices and credit notes needs.
    /// </summary>
    [Collection("SqlServer")]
    public class SalesDocPickerRepositoryTests
    {
        static readonly DateTime Day = new DateTime(2026, 3, 10);

        public SalesDocPickerRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkAR, bitLinkCEarnings) VALUES " +
                "('1100', 'Debtors', 1, 0, 0, 1, 0), ('1200', 'Stock', 1, 0, 500, 0, 0), ('4000', 'Sales', 4, 0, 0, 0, 0), ('5000', 'Cost of sales', 5, 0, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 500, 0, 1);" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Cash Customer');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, intGLRevenue, intGLAsset, intGLExpCOGS) VALUES ('KETTLE', 'Kettle', 1, '4000', '1200', '5000');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('KETTLE', 'SHOP', 10, 10, 500)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Order builds one KETTLE line at 100 a unit with cost 50, on account for C1 and dated
        /// Day. TransactionType decides which kind of document it becomes.
        /// </summary>
        static SalesHelperEntity Order(ARSalesType type, string number, decimal qty) => new SalesHelperEntity
        {
            TransactionType = (byte)type, DocumentNumber = number, IsFixDocNumber = true, CustName = "C1", JournalDate = Day, IsOnAccount = true, UserName = "ANN", SubTotal = 100m * qty, Total = 100m * qty,
            SalesEntities = new ObservableCollection<SalesEntity> { new SalesEntity { Number = "KETTLE", Qty = qty, StockQty = qty, Price = 100m, Amount = 100m * qty, Cost = 50m, Location = "SHOP", LineNumber = 1 } },
        };

        /// <summary>
        /// List searches from the day before Day to Day with "%%" as the search text. Only the
        /// document type and the status vary between calls.
        /// </summary>
        static Task<System.Collections.Generic.IEnumerable<SalesDocPartialEntity>> List(SalesDocPickerTypeToFind type, int status) =>
            new SalesDocPickerDB().GetSalesDocumentList("", "", (int)type, 0, Day.AddDays(-1), Day, status, false, false, false, "%%", 0, "", "", false, "ANN", false);

        [Fact]
        public async Task OrderPickerListsOpenOrdersOnlyAndConvertingAnOrderTakesTheInvoicedQuantityOff()
        {
            var sales = new SalesDB();
            await sales.AddUpdateOrderDoc(Order(ARSalesType.SalesOrder, "SO1", 4));
            await sales.AddUpdateOrderDoc(Order(ARSalesType.SalesOrder, "SO2", 1));
            await sales.AddUpdateOrderDoc(Order(ARSalesType.Quote, "QU1", 1));

            // With status 0, the sales order list holds SO2 then SO1. QU1 is a quote and is left
            // out.
            Assert.Equal(new[] { "SO2", "SO1" }, (await List(SalesDocPickerTypeToFind.SalesOrder, 0)).Select(d => d.DocumentNumber));
            // The comma list asks for both orders. Each comes back selected, with its full
            // quantity offered for invoicing.
            var line = (await new SalesDocPickerDB().GetSalesOrderConvertDetails("SO1,SO2")).ToList();
            Assert.Equal(new[] { ("SO1", 4m, true), ("SO2", 1m, true) }, line.Select(l => (l.strOrdDocID, l.decInvoiceQty, l.blnSelected)));

            var invoice = Order(ARSalesType.Invoice, "INV1", 3);
            invoice.ExistingSoNumber = "SO1";
            await sales.ProcessInvoiceConvert(invoice);
            // 4 ordered − 3 invoiced = 1 remaining on SO1.
            Assert.Equal(1m, (await new SalesDocPickerDB().GetSalesOrderConvertDetails("SO1")).Single().decQtyRemaining);

            invoice = Order(ARSalesType.Invoice, "INV2", 1);
            invoice.ExistingSoNumber = "SO1";
            await sales.ProcessInvoiceConvert(invoice);
            // Invoicing the last unit clears SO1, so it offers no lines to convert and drops out
            // of the convert list. Status 1 still lists it beside SO2.
            Assert.Empty(await new SalesDocPickerDB().GetSalesOrderConvertDetails("SO1"));
            Assert.Equal(new[] { "SO2" }, (await List(SalesDocPickerTypeToFind.ConvertDocument, 0)).Select(d => d.DocumentNumber));
            Assert.Equal(new[] { "SO2", "SO1" }, (await List(SalesDocPickerTypeToFind.SalesOrder, 1)).Select(d => d.DocumentNumber));
            // The credit note goes through ProcessInvoice, not the conversion path, and is linked
            // to no order.
            await sales.ProcessInvoice(Order(ARSalesType.CreditNote, "RET1", 1));
            Assert.Equal(new[] { "INV2", "INV1" }, (await List(SalesDocPickerTypeToFind.Invoice, 0)).Select(d => d.DocumentNumber));
            Assert.Equal(new[] { "RET1" }, (await List(SalesDocPickerTypeToFind.CreditNote, 0)).Select(d => d.DocumentNumber));
            // This call uses its own arguments: a Day-only window, "SHOP" where List passes "%%",
            // and "QU" in a later text slot. It still expects only QU1.
            Assert.Equal(new[] { "QU1" }, (await new SalesDocPickerDB().GetSalesDocumentList("", "", (int)SalesDocPickerTypeToFind.Quote, 0, Day, Day, 0, false, false, false, "SHOP", 0, "", "QU", false, "ANN", false)).Select(d => d.DocumentNumber));
        }
    }
}
