// The EDI order file the sales order EDI screen fetches is loaded through SalesImportExportViewModel
// (its retailer EDI template), without a window, on a CreateDB company database on the SQL Server
// stand-in: the customer and store come from the store number and customer GLN, the items from
// the customer's price list, every order line of the file is taken.
using System;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class SalesOrderEDIImportTests
    {
        private readonly string _connection;

        public SalesOrderEDIImportTests(SqlServerFixture server)
        {
            // The connection string is kept for Run, which seeds the tables the import looks up.
            _connection = RepositoryDatabase.Open(server);
        }

        private void Run(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public void EdiOrderFileGivesItsLinesWithStoreCustomerAndSystemPrice()
        {
            // The seed links C1 to EDI RTL through GLN 6001, store number 0042 to Harbour store,
            // and C1 to the Retail price list, where P1 (barcode 600100) sells at 2.5 and P2
            // (barcode 600200) at 1.2.
            Run("INSERT INTO tblSalesOrderEDIs (strEDI, strEDIDescription) VALUES ('RTL', 'Retailer');" +
                "INSERT INTO tblSalesOrderEDICustomers (strCustName, strGLN, strEDI) VALUES ('C1', '6001', 'RTL');" +
                "INSERT INTO tblCustomerLoc (strCustName, strLocName, strNumber) VALUES ('C1', 'Harbour store', '0042');" +
                "INSERT INTO tblPricelists (strPricelist, uidPriceBasedID) VALUES ('Retail', '11111111-1111-1111-1111-111111111111');" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc, strPricelist) VALUES ('C1', 'Cafe One', 'Retail');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strBarCode) VALUES ('P1', 'Coffee', 1, '600100'), ('P2', 'Tea', 1, '600200');" +
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('11111111-1111-1111-1111-111111111111', 'P1', 'Retail', 2.5), ('11111111-1111-1111-1111-111111111111', 'P2', 'Retail', 1.2)");
            // A new GUID in the name keeps each run's file separate in the temp folder.
            string file = Path.Combine(Path.GetTempPath(), "h33-edi-" + Guid.NewGuid().ToString("N") + ".xml");
            // The file's GLN and store number match the seed. It has two order lines (4 at 2.4 and
            // 5 at 1.2 with a 0.5 discount) and two item codes, where the first code, 00600100,
            // carries leading zeros that 600100 does not.
            File.WriteAllText(file,
                "<order><customer><gln>6001</gln></customer><deliveryPoint><store>0042</store></deliveryPoint>" +
                "<orderIdentification><number>7001</number><date>2026-12-14</date></orderIdentification><deliveryDates><date>2026-12-20</date></deliveryDates>" +
                "<orderLineItem><no>1</no><d>x</d><qty>4</qty><price>2.4</price><u>0</u><disc>0</disc><total>9.6</total></orderLineItem>" +
                "<orderLineItem><no>2</no><d>x</d><qty>5</qty><price>1.2</price><u>0</u><disc>0.5</disc><total>5.5</total></orderLineItem>" +
                "<customerIdentifier><code>00600100</code></customerIdentifier><customerIdentifier><code>600200</code></customerIdentifier></order>");

            var vm = new SalesImportExportViewModel();
            // The EDI orders item type is selected before the file is loaded.
            vm.SelectedItemType = "Orders (ZENVAFEN EDI)";
            vm.LoadSOZenvafen(file);

            // There is one entity for each orderLineItem in the file.
            Assert.Equal(2, vm.SOZenvafenEntities.Count);
            var first = vm.SOZenvafenEntities[0];
            Assert.Equal("C1", first.CustomerName);
            Assert.Equal("Harbour store", first.StoreDescription);
            Assert.Equal("RTL", first.EDI);
            // The PO number comes from the orderIdentification number.
            Assert.Equal(7001L, first.PONumber);
            // ItemBarcode holds the part number P1 found from the first code, so the leading zeros
            // still match barcode 600100.
            Assert.Equal("P1", first.ItemBarcode);
            // The system total uses the price list: 4 × 2.5 = 10.0, against the file's 9.6 at 2.4.
            Assert.Equal(10.0, first.SystemTotal);
            Assert.Equal("P2", vm.SOZenvafenEntities[1].ItemBarcode);
            // The discount is taken as it stands from the second line's disc element.
            Assert.Equal(0.5, vm.SOZenvafenEntities[1].ImportDiscount);
        }
    }
}
