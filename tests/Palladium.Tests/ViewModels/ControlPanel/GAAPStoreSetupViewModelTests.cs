// 008's GAAP store setup without its window, on a CreateDB company database on the SQL Server
// stand-in: a store saved from the screen keeps only its complete department mappings, and opening
// it again for edit shows them.
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.Entities.CommonEntity.GAAP;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class GAAPStoreSetupViewModelTests
    {
        public GAAPStoreSetupViewModelTests(SqlServerFixture server)
        {
            // The connection string is not kept, because the view models and GAAPIntegrationDB are
            // built without one.
            RepositoryDatabase.Open(server);
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task SavedStoreKeepsOnlyCompleteDepartmentMappings()
        {
            var vm = new GAAPStoreSetupViewModel();
            bool saved = false;
            vm.EventCloseForm += ok => saved = ok;
            // The constructor loads asynchronously, and the store is filled in only after the
            // supplier list is present.
            await Until(() => vm.GAAPSupplierEntities != null);
            vm.StoreName = "Main";
            vm.GLControlAccount = "1100";
            // Bakery has both a revenue and a purchases account, while Deli below has no purchases
            // account and is the one expected to be dropped.
            vm.GAAPDepartmentEntities.Add(new GAAPDepartmentEntity { GAAPDepartment = "Bakery", RevenueAccountNumber = "4000", PurchasesAccountNumber = "5000" });
            vm.GAAPDepartmentEntities.Add(new GAAPDepartmentEntity { GAAPDepartment = "Deli", RevenueAccountNumber = "4000" });

            vm.SaveCommand.Execute(null);
            // EventCloseForm with true marks a successful save.
            await Until(() => saved);

            // Only one store exists, and its StoreId with true opens the screen for edit.
            var store = (await new GAAPIntegrationDB().GetGAAPStores()).Single();
            var edit = new GAAPStoreSetupViewModel(true, store.StoreId);
            // Edit mode also loads asynchronously, so the check waits for the name and the Bakery
            // mapping to appear.
            await Until(() => edit.StoreName == "Main" && edit.GAAPDepartmentEntities.Any(d => d.GAAPDepartment == "Bakery"));
            Assert.DoesNotContain(edit.GAAPDepartmentEntities, d => d.GAAPDepartment == "Deli");
            Assert.Equal("1100", edit.GLControlAccount);
        }
    }
}
