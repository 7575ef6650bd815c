// 012's receivables repositories (sales cycles, print batches) on their local path, on a CreateDB
// company database on the SQL Server stand-in.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository
{
    [Collection("SqlServer")]
    public class SalesRepositoryTests
    {
        readonly string _cnnString;

        public SalesRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task RenamedSalesCycleKeepsItsCustomersAndItemsAndIsDeletedWithThem()
        {
            var db = new SalesCyclesDB();
            var customers = new List<UserPickerSalesCyclesEntity> { new UserPickerSalesCyclesEntity { CustName = "C1" } };
            var items = new List<InventoryPickerSalesCyclesEntity> { new InventoryPickerSalesCyclesEntity { Number = "P1", Description = "Water", Qty = 2m, Price = 10m } };
            // An empty old name and false save MONTHLY as a new cycle with one customer and one
            // item line.
            await db.SaveSalesCycle("", new SalesCyclesEntity { CycName = "MONTHLY", Reference = "Water" }, customers, items, false);
            // Passing the old name MONTHLY with true saves the same cycle under the new name
            // MONTH.
            await db.SaveSalesCycle("MONTHLY", new SalesCyclesEntity { CycName = "MONTH", Reference = "Water" }, customers, items, true);

            // Only MONTH is listed, so the rename replaced MONTHLY rather than adding a second
            // cycle.
            Assert.Equal(new[] { "MONTH" }, (await db.GetSalesCycles()).Select(c => c.CycName));
            // The item line saved with quantity 2 is now found under the new name.
            Assert.Equal(2m, (await db.GetInventorySalesCycles("MONTH")).Single().Qty);
            // DeleteSalesCycle reports success as the string "True", not as a bool.
            Assert.Equal("True", await db.DeleteSalesCycle("MONTH"));
            // Deleting the cycle also removes its item lines.
            Assert.Empty(await db.GetInventorySalesCycles("MONTH"));
        }

        [Fact]
        public async Task PrintedInvoicesLeaveThePrintBatch()
        {
            // Seeds two unprinted current invoices for different customers, both inside the range
            // queried below.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate, strCustName, decTotal, bitHistoryTrans, bitPrinted) VALUES ('IN-1', '2026-03-01', 'C1', 100, 0, 0); INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate, strCustName, decTotal, bitHistoryTrans, bitPrinted) VALUES ('IN-2', '2026-03-02', 'C2', 50, 0, 0)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var db = new PirntBatchesRECDB();
            // The constant names give the meaning of the codes the repository takes for document
            // kind and print state.
            const byte invoices = 4, unprinted = 0;

            // An empty customer name puts no customer filter on the list, so both invoices come
            // back in number order.
            Assert.Equal(new[] { "IN-1", "IN-2" }, (await db.GetInvoiceOrderDetails(invoices, unprinted, new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), "")).Select(d => d.InvDocID));
            // Removing IN-1 from the batch takes it off the unprinted list.
            await db.RemoverSelectedPrintBatch(new List<string> { "IN-1" }, invoices);
            Assert.Equal(new[] { "IN-2" }, (await db.GetInvoiceOrderDetails(invoices, unprinted, new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), "")).Select(d => d.InvDocID));
            // Passing C2 narrows the same list to that customer's invoice.
            Assert.Equal("IN-2", (await db.GetInvoiceOrderDetails(invoices, unprinted, new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), "C2")).Single().InvDocID);
        }
    }
}
