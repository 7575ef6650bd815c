// 008's fixed-asset list screens without their windows: the view model loads and saves through the
// 012 repositories (local path) on the SQL Server stand-in, as the screen's commands do.
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.FixedAssets;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    [Collection("SqlServer")]
    public class FixedAssetListViewModelTests
    {
        public FixedAssetListViewModelTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task DisposalReasonIsSavedFromTheAddFormAndListed()
        {
            // OpenAddForm(false) sets the view model up for a new reason before the code and
            // description are filled in.
            var vm = new DisposalReasonsViewModel();
            vm.OpenAddForm(false);
            // The code is given with surrounding spaces and is listed afterwards as "SOLD", so it
            // is trimmed on save.
            vm.Code = " SOLD ";
            vm.Description = "Sold";
            vm.SaveDisposalReasons();
            // SaveDisposalReasons isn't awaited, so the test polls until the reloaded list
            // contains the new code.
            await Until(() => vm.DisposalReasonsEntities != null && vm.DisposalReasonsEntities.Any(r => r.Code == "SOLD"));
            // The newly saved reason becomes the selected item.
            Assert.Equal("Sold", vm.SelectedItem.Description);
        }

        [Fact]
        public async Task InactiveReasonsAreHiddenUntilShownAndSearchMatchesCodeOrDescription()
        {
            var db = new DisposalReasonsDB();
            await db.AddDisposalReasons(new DisposalReasonsEntity { Code = "SCR", Description = "Scrapped" });
            // One active reason and one inactive reason are stored, so the list can be checked
            // with and without inactive rows.
            await db.AddDisposalReasons(new DisposalReasonsEntity { Code = "OLD", Description = "Old reason", Inactive = true });
            var vm = new DisposalReasonsViewModel();
            // The awaited load lists only the active reason.
            await vm.GetDisposalReasons();
            Assert.Equal(new[] { "SCR" }, vm.DisposalReasonsEntities.Select(r => r.Code));

            // After FilterActiveRecords the inactive reason is listed too. The codes are sorted
            // because the order of the list isn't fixed.
            vm.FilterActiveRecords();
            Assert.Equal(new[] { "OLD", "SCR" }, vm.DisposalReasonsEntities.Select(r => r.Code).OrderBy(c => c));
            // Setting SearchText filters the list at once, without a search command, and the match
            // is case-insensitive. "old" matches the code OLD and its description "Old reason",
            // but not SCR "Scrapped".
            vm.SearchText = "old";
            Assert.Equal(new[] { "OLD" }, vm.DisposalReasonsEntities.Select(r => r.Code));
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }
    }
}
