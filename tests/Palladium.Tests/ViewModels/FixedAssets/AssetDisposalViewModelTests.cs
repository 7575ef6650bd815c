// The asset disposal screen without its window: an asset not yet disposed is chosen, given a
// reason, date and proceeds, and saved as disposed with its loss (012's AssetDB on the stand-in).
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.FixedAssets;
using Xunit;

namespace Palladium.Tests.ViewModels.FixedAssets
{
    [Collection("SqlServer")]
    public class AssetDisposalViewModelTests
    {
        public AssetDisposalViewModelTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task ChosenAssetIsSavedAsDisposedWithItsLoss()
        {
            var db = new AssetDB();
            // Purchase price 1000 with no revaluation is the base the loss is measured against.
            await db.AssetSave(new AssetEntity { AssetCode = "A1", AssetDesc = "Forklift", PurchasePrice = 1000m, RevaluationValue = 0m, PurchaseDate = new DateTime(2026, 1, 1), DepreciateFrom = new DateTime(2026, 1, 1) });
            var vm = new AssetDisposalViewModel();
            bool opened = false, closed = false;
            vm.EventOpenAssetDisposalEditForm += () => opened = true;
            // closed takes the flag the dispose event passes, so a close reporting false doesn't
            // count as a save.
            vm.EventDisposeAssetDisposalEditForm += ok => closed = ok;
            // The constructor loads the assets asynchronously. Only assets not yet disposed are
            // expected, and here that is the one saved above.
            await Until(() => vm.AllAssets != null && vm.AllAssets.Count == 1);

            vm.SelectedAssetItem = vm.AllAssets.Single();
            // The edit command opens the edit form through EventOpenAssetDisposalEditForm, which
            // the test waits for before filling in the disposal.
            vm.EditAssetDisposalCommand.Execute(null);
            await Until(() => opened);
            vm.DisposalReason = "SOLD";
            vm.DisposalDate = new DateTime(2026, 6, 30);
            vm.Proceeds = 800m;
            vm.SaveAssetDisposalEditCommand.Execute(true);
            await Until(() => closed);

            var asset = await db.AssetSelect("A1");
            // Proceeds of 800 against the purchase price of 1000 give a loss of 800 - 1000 = -200.
            // The date, reason and proceeds are stored on the asset itself.
            Assert.Equal((new DateTime(2026, 6, 30), "SOLD", 800m, -200m), (asset.DisposalDate, asset.DisposalCode, asset.DisposalAmount, asset.ProfitOrLossOnSale));
            // Disposal leaves the asset's other fields as they were.
            Assert.Equal("Forklift", asset.AssetDesc);
        }

        [Fact]
        public async Task DisposalWithoutADateIsNotSaved()
        {
            var db = new AssetDB();
            await db.AssetSave(new AssetEntity { AssetCode = "A1", AssetDesc = "Forklift", PurchasePrice = 1000m, RevaluationValue = 0m, PurchaseDate = new DateTime(2026, 1, 1), DepreciateFrom = new DateTime(2026, 1, 1) });
            var vm = new AssetDisposalViewModel();
            bool opened = false, closed = false;
            vm.EventOpenAssetDisposalEditForm += () => opened = true;
            vm.EventDisposeAssetDisposalEditForm += ok => closed = ok;
            await Until(() => vm.AllAssets != null && vm.AllAssets.Count == 1);

            vm.SelectedAssetItem = vm.AllAssets.Single();
            vm.EditAssetDisposalCommand.Execute(null);
            await Until(() => opened);
            vm.DisposalReason = "SOLD";
            // A null DisposalDate should make the save refuse.
            vm.DisposalDate = null;
            vm.Proceeds = 800m;
            vm.SaveAssetDisposalEditCommand.Execute(true);

            // closed is checked straight after Execute, so the refusal is expected before the
            // command returns.
            Assert.False(closed);
            // The stored asset still has no disposal code.
            Assert.Null((await db.AssetSelect("A1")).DisposalCode);
        }
    }
}
