// The sales screen's Excel order import (SalesItemImportViewModel.ExcelOrderImport): an .xlsm order
// form's "Order Form" sheet, its named cells and its item/quantity rows from row 19, read into
// sales lines matched against tblInv on the stand-in.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using ClosedXML.Excel;
using Palladium.Tests.Repository;
using Palladium.ViewModels.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.ViewModels.Sales
{
    [Collection("SqlServer")]
    public class SalesExcelOrderImportTests
    {
        private readonly string _connection;

        public SalesExcelOrderImportTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task OrderFormLinesAndNumbersAreRead()
        {
            // The single inventory item is P1, with bar code B2, so a form line can match it
            // either by part number or by bar code.
            using (var cn = new System.Data.SqlClient.SqlConnection(_connection))
            using (var cmd = new System.Data.SqlClient.SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc, strBarCode) VALUES ('P1', 'Bolts', 'B2')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }

            // A GUID file name in the temp folder keeps separate runs from colliding.
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".xlsm");
            using (var book = new XLWorkbook())
            {
                // The sheet name Order Form and the named cells TLNo, OrderNo and RefNo are what
                // the import reads the header from.
                var form = book.AddWorksheet("Order Form");
                form.Cell("B2").Value = "c1";
                form.Cell("B2").AddToNamed("TLNo");
                form.Cell("B3").Value = "SO-77";
                form.Cell("B3").AddToNamed("OrderNo");
                form.Cell("B4").Value = "Ref 9";
                form.Cell("B4").AddToNamed("RefNo");
                // Item rows start at row 19: P1 by part number, B2 by bar code, and X9, which
                // matches nothing; row 23 comes after a blank row 22, has no quantity, and must
                // not become a line.
                form.Cell("A19").Value = "P1";
                form.Cell("B19").Value = 3;
                form.Cell("A20").Value = "B2";
                form.Cell("B20").Value = 2.5;
                form.Cell("A21").Value = "X9";
                form.Cell("B21").Value = 1;
                form.Cell("A23").Value = "P1";
                // A second sheet carries the ExpiryDate name, set to today's date.
                var stock = book.AddWorksheet("Stock");
                stock.Cell("A1").Value = DateTime.Today;
                stock.Cell("A1").AddToNamed("ExpiryDate");
                book.SaveAs(file);
            }

            // The account is C1 while the form's TLNo cell holds c1, and the form is still found
            // valid below.
            var vm = new SalesItemImportViewModel { IsExcelOrderImport = true, CustomerAccountNumber = "C1" };
            // When the import raises this event, the handler sets the chosen path directly in
            // place of a file dialog.
            vm.EventOpenOrderItemImportForm += isExcel => { vm.FileName = file; vm.LstFilesPath = new List<string> { file }; };
            await vm.ExcelOrderImport();

            Assert.False(vm.IsExcelOrderFormInvalid);
            Assert.True(vm.HasFile);
            // The import deletes the file it has read.
            Assert.False(File.Exists(file));
            Assert.Equal("SO-77", vm.ExcelOrderNumber);
            Assert.Equal("Ref 9", vm.OrderReferenceNumber);
            // Lines keep their row order, and quantities come through as decimals, so 2.5 stays
            // 2.5.
            Assert.Equal(new[] { "P1", "B2", "X9" }, vm.ImportData.Select(l => l.PartNumber));
            Assert.Equal(new[] { 3m, 2.5m, 1m }, vm.ImportData.Select(l => l.Quantity));
            // P1 and B2 both resolve to the same item, which gives two matches; X9 is the one
            // unmatched line.
            Assert.Equal(2, vm.MatchedCount);
            Assert.Equal(1, vm.UnmatchedCount);
        }
    }
}
