// The sales taxes screen without its window: a tax authority is added through the view model and then
// renamed in the edit form, which saves under the name the record was loaded with (012 on the stand-in).
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    [Collection("SqlServer")]
    public class SalesTaxesVATViewModelTests
    {
        /// <summary>
        /// The connection string that Open returns is not used, because the view model is created
        /// without one.
        /// </summary>
        public SalesTaxesVATViewModelTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task TaxAuthorityIsAddedAndRenamedUnderItsLoadedName()
        {
            var vm = new SalesTaxesVATViewModel();
            // Counts close-form events so that the second save can be told apart from the first.
            int closed = 0;
            vm.eventCloseAddDefForm += () => closed++;
            // The tab is selected before the add form is opened, and the form acts on it.
            vm.SelectedTab = 0;
            vm.OpenAddForm(false);
            vm.TaxName = "VAT";
            vm.SalesAccountNo = "2200";
            vm.PurchaseAccountNo = "2100";
            vm.SaveCommand.Execute(null);
            // Saving runs asynchronously, so the wait needs both the form to close and the
            // reloaded list to hold VAT.
            await Until(() => closed == 1 && vm.TaxDefEntities.Any(t => t.TaxName == "VAT"));

            vm.SelectedTaxDefEntity = vm.TaxDefEntities.Single(t => t.TaxName == "VAT");
            // The form is opened on the selected VAT record with isEditMode also set, so the save
            // updates that row instead of adding another.
            vm.OpenAddForm(true);
            vm.isEditMode = true;
            vm.TaxName = "GST";
            vm.SaveCommand.Execute(null);
            await Until(() => closed == 2 && vm.TaxDefEntities.Any(t => t.TaxName == "GST"));
            // Only GST remains and it still has account 2200, so the rename replaced the row
            // loaded as VAT and did not insert a second authority.
            Assert.Equal(new[] { "GST" }, vm.TaxDefEntities.Select(t => t.TaxName));
            Assert.Equal("2200", vm.TaxDefEntities.Single().SalesAccountNo);
        }

        [Fact]
        public void NewTaxCodeWithNoCodeYetIsNotValid()
        {
            // A fresh view model has no tax code entered yet, so validation fails.
            var vm = new SalesTaxesVATViewModel();
            Assert.False(vm.IsValidTaxCode);
        }

        /// <summary>
        /// Polls for about five seconds at most, then asserts once more so that a timeout fails the
        /// test.
        /// </summary>
        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }
    }
}
