// 008's control-panel list screens without their windows: the view models load and save through the
// 012 repositories (local path) on the SQL Server stand-in, as the screens' commands do.
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    [Collection("SqlServer")]
    public class ControlPanelListViewModelTests
    {
        public ControlPanelListViewModelTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task JobTitlesAreSavedWithTheirIdsAndListedAgain()
        {
            var vm = new JobTitleViewModel();
            // The constructor loads the list asynchronously, and rows can't be added until the
            // collection exists.
            await Until(() => vm.JobTitleEntities != null);
            bool closed = false;
            vm.eventCloseAddForm += () => closed = true;
            // The new rows have no ID until they are saved.
            vm.JobTitleEntities.Add(new JobTitleEntity { JobTitle = "Buyer" });
            vm.JobTitleEntities.Add(new JobTitleEntity { JobTitle = "Storeman" });
            vm.SaveCommand.Execute(null);
            // The save reports completion through eventCloseAddForm.
            await Until(() => closed);
            Assert.True(vm.IsOk);
            // Every saved row gets back a database ID above zero.
            Assert.All(vm.JobTitleEntities, t => Assert.True(t.ID > 0));
            // After saving, the first row in the list becomes the selected job title.
            Assert.Equal("Buyer", vm.SelectedJobTitle.JobTitle);

            var reopened = new JobTitleViewModel();
            // A second view model reads the rows back from the database in the order Buyer,
            // Storeman.
            await Until(() => reopened.JobTitleEntities.Count == 2);
            Assert.Equal(new[] { "Buyer", "Storeman" }, reopened.JobTitleEntities.Select(t => t.JobTitle));
        }

        [Fact]
        public void NewTermKeepsTheSettlementPeriodWithinTheNetDuePeriod()
        {
            var vm = new TermViewModel();
            // OpenAddForm(false) opens a new term with a net due period of 30 and a settlement
            // period of 10.
            vm.OpenAddForm(false);
            Assert.Equal(30, vm.NetDue);
            Assert.Equal(10, vm.SettleDays);

            // A settlement period of 45 is cut back to the net due period of 30. Lowering NetDue
            // to 20 then pulls SettleDays down to 20 as well.
            vm.SettleDays = 45;
            Assert.Equal(30, vm.SettleDays);
            vm.NetDue = 20;
            Assert.Equal(20, vm.SettleDays);
        }

        [Fact]
        public void EditedTermOfAnotherTypeKeepsASettlementPeriodLongerThanTheNetDuePeriod()
        {
            var vm = new TermViewModel();
            // This TermType 1 term has a settlement period of 60 against a net due period of 30.
            // Opening it for edit with OpenAddForm(true) keeps the 60, unlike the clamping of the
            // new term in the test above.
            vm.SelectedTermEntities = new ObservableCollection<TermEntity> { new TermEntity { Term = "INSTAL", TermType = 1, NetDue = 30, SettleDays = 60 } };
            vm.OpenAddForm(true);
            Assert.Equal(60, vm.SettleDays);
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }
    }
}
