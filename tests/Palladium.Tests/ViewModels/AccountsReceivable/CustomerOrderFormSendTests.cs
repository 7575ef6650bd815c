// The customer order form screen without its window, on a CreateDB company database on the SQL
// Server stand-in: the customers of the price list come with their division (department), the
// price list's finish date and their item set; the form's products are the set's items (their own
// descriptions) or, for a customer without a set, every stock item; the company heads the form.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Tests.Repository;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    [Collection("SqlServer")]
    public class CustomerOrderFormSendTests
    {
        public CustomerOrderFormSendTests(SqlServerFixture server)
        {
            // C1 has set rows for P1 and for the inactive P3, while C2 has none. P3 is the only
            // inactive stock item.
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblCompany (strName) VALUES ('Norre Pharma');" +
                "INSERT INTO tblPriceData (strPricelist, strDesc, bitInactive) VALUES ('Retail', 'Retail prices', 0);" +
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate, bitInactive) VALUES ('22222222-2222-2222-2222-222222222222', 'Retail', '2026-01-01', '2027-06-30', 0);" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc, strPricelist, intDept, strStreet1, strCity, bitInactive) VALUES ('C1', 'Corner Pharmacy', 'Retail', 3, '1 Main Road', 'Aarhus', 0), ('C2', 'Hill Clinic', 'Retail', 4, '2 Hill Road', 'Vejle', 0);" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, strUnitOfMeasure, bitInactive) VALUES ('P1', 'Insulin pen', 1, 'B', '10', 0), ('P2', 'Syringe box', 1, 'A', 'Box', 0), ('P3', 'Old gauze', 1, 'A', '', 1);" +
                "INSERT INTO tblInvCustomer (strPartNumber, strCustName, strItemCode, strItemDesc) VALUES ('P1', 'C1', 'CP-1', 'Pen, 10 units'), ('P3', 'C1', 'CP-3', '')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task OrderFormTakesCustomersOfThePriceListWithTheirItemSets()
        {
            var vm = new CustomerOrderFormSendViewModel();
            // Waits for the price list and for exactly the two customers on it.
            await Until(() => vm.SelectedPriceList != null && vm.CustomerOrderFormEntities != null && vm.CustomerOrderFormEntities.Count == 2);

            var corner = vm.CustomerOrderFormEntities[0];
            Assert.Equal("C1", corner.CustomerNo);
            Assert.Equal("Corner Pharmacy", corner.CustomerName);
            // intDept 3 comes back as the two-digit "03".
            Assert.Equal("03", corner.ARDivNo);
            Assert.Equal(new DateTime(2027, 6, 30), corner.ExcelPricelistEndDate);
            // A customer with tblInvCustomer rows gets its own number as the set id. C2, with
            // none, gets "-1".
            Assert.Equal("C1", corner.FormsSetsID);
            Assert.Equal("-1", vm.CustomerOrderFormEntities[1].FormsSetsID);

            var db = new CustomerOrderFormSendDB();
            FormsSets set = await db.getItemsList(corner.FormsSetsID);
            // P3 has a set row but is inactive, so only P1 is returned.
            var item = Assert.Single(set.FormsSetsFieldList);
            Assert.Equal("P1", item.ProductNumber);
            Assert.Equal("B", item.CategoryCode);
            // The description comes from the customer's tblInvCustomer.strItemDesc, not from
            // tblInv.strDesc.
            Assert.Equal("Pen, 10 units", item.ProductDescription);

            var stock = (await db.GetInventoryInfo()).ToList();
            // The inactive P3 is absent. P2, in category A, comes before P1, in category B.
            Assert.Equal(new[] { "P2", "P1" }, stock.Select(i => i.ItemNumber));
            // VialSize holds tblInv.strUnitOfMeasure, "10" for P1.
            Assert.Equal("10", stock[1].VialSize);
            Assert.Equal("Norre Pharma", (await new CustomerDB().GetCompanyInfo()).CompanyName);
        }
    }
}
