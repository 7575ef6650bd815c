// The contract billing document without its window, as the billing run uses it to reprice a
// contract: the contract loads with its billing lines (not its delivery costs) and a blank line,
// and a repriced line works out its amount, tax and the document totals again.
using System.Data.SqlClient;
using System.Linq;
using Palladium.Tests.Repository;
using Palladium.ViewModels.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    [Collection("SqlServer")]
    public class ContractBillingViewModelTests
    {
        public ContractBillingViewModelTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblTaxCodes (strTaxCode, strDescription) VALUES ('S', 'Standard');" +
                "INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, decRate, bitIncluded, intStatus) VALUES ('S', 'VAT', 15, 0, 0);" +
                "INSERT INTO tblContractBill (strContDocID, strCustName, strShipTo, decSubTotal, decVAT, decTotal, decDiscAmt, bitInactive) VALUES ('CB1', 'C1', 'C1 Main Road', 90, 13.5, 103.5, 0, 0);" +
                "INSERT INTO tblContractBillDT (strContDocID, intLineNo, strPartNumber, strLocation, decQty, strUnit, decPriceEaInc, decLineDiscPerc, strTaxCode, decLineTaxAmt, decLineTot, bitDelCost) VALUES " +
                "('CB1', 1, 'P1', 'MAIN', 2, 'EA', 50, 10, 'S', 13.5, 90, 0), ('CB1', 2, 'DEL', 'MAIN', 1, 'EA', 20, 0, 'S', 3, 20, 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public void ContractLoadsAndARepricedLineWorksOutItsTotals()
        {
            var vm = new ContractBillingViewModel();
            vm.InitializeData();
            vm.LoadInv("CB1");

            Assert.Equal(new[] { "P1", null }, vm.ContractBillingEntities.Select(l => l.Number).ToArray());
            Assert.Equal("C1", vm.CustName);
            Assert.Equal(90m, vm.SubTotal);
            Assert.True(vm.IsPosted);

            var line = vm.ContractBillingEntities.First();
            line.Price = 55m;
            vm.GridAfterEdit("Price", 0, false, false, false, false);

            Assert.Equal(99m, line.Amount);
            Assert.Equal(14.85m, line.Tax);
            Assert.Equal(113.85m, vm.Total);
            Assert.False(vm.IsPosted);
        }
    }
}
