// The customer categories screen without its window: a hire-purchase category saved with its
// defaults and finance-charge tax code opens again for editing with the same values.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Two tax codes are seeded so the installment tax code list loads with exactly the two entries
    /// the test waits for.
    /// </summary>
    [Collection("SqlServer")]
    public class CustomerCategoriesViewModelTests
    {
        public CustomerCategoriesViewModelTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblTaxCodes (strTaxCode, strDescription) VALUES ('HPV', 'HP VAT'), ('ZR', 'Zero rated')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Tries up to 100 times at 50 ms, about five seconds, then asserts. A condition that never
        /// holds fails the test instead of hanging it.
        /// </summary>
        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task HirePurchaseCategoryKeepsItsDefaults()
        {
            var vm = new CustomerCategoriesViewModel();
            bool closed = false;
            vm.EventCloseAddEditCustomerCategoriesForm += () => closed = true;
            // false takes the add path; the reopened model below passes true to edit the selected
            // category.
            vm.NewEditCategoriesClick(false);
            vm.CategoryName = "HP1";
            vm.CategoryDescription = "Hire purchase";
            vm.HirePurchaseChecked = true;
            // The list fills asynchronously. The tax code is chosen only after both seeded codes
            // are there.
            await Until(() => vm.InstallTaxCodeList != null && vm.InstallTaxCodeList.Count == 2);
            vm.DefaultFinanceCharge = 12.5m;
            vm.DefaultDeposite = 10m;
            vm.FinanceCharge = "HPFIN";
            // The finance-charge tax code is chosen by its description, "HP VAT", not by its code
            // "HPV".
            vm.SelectedFinanceChargeTaxCode = "HP VAT";
            vm.SaveCategoryCommand.Execute(null);
            await Until(() => closed);
            await Until(() => vm.CustomerCategoryList.Any(c => c.CustCategory == "HP1"));

            // A fresh view model reads the category back from the database, not from the first
            // model's state.
            var reopened = new CustomerCategoriesViewModel();
            await Until(() => reopened.CustomerCategoryList.Any(c => c.CustCategory == "HP1"));
            reopened.SelectedCustomerCategory = reopened.CustomerCategoryList.Single(c => c.CustCategory == "HP1");
            reopened.NewEditCategoriesClick(true);
            // Editing loads the category's fields asynchronously, so the test waits until the name
            // and tax code have arrived.
            await Until(() => reopened.CategoryName == "HP1" && reopened.SelectedFinanceChargeTaxCode == "HP VAT");
            Assert.Equal(12.5m, reopened.DefaultFinanceCharge);
            Assert.Equal(10m, reopened.DefaultDeposite);
            Assert.Equal("HPFIN", reopened.FinanceCharge);
        }
    }
}
