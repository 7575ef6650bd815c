// 008's company options without their window, on a CreateDB company database on the SQL Server
// stand-in: options and a WA document line field set on the screen are saved and read back by the
// next opening of the screen.
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class CompanyOptionsViewModelTests
    {
        public CompanyOptionsViewModelTests(SqlServerFixture server)
        {
            // The connection string is not kept, because the view model is built without one.
            RepositoryDatabase.Open(server);
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task OptionsAndWALineFieldAreSavedAndReadBack()
        {
            var vm = new CompanyOptionsViewModel();
            // The constructor loads its data asynchronously, so editing waits until the options
            // and both line-field lists are present.
            await Until(() => vm.CoOptEntity != null && vm.WAOptLineFieldEntities != null && vm.AllOptLineFieldListEntities != null);
            // These are distinct aging periods, and RecPeriod3 = 75 is used again after reopening
            // as the sign that the saved options have loaded.
            vm.CoOptEntity.PayPeriod1 = 30; vm.CoOptEntity.PayPeriod2 = 60; vm.CoOptEntity.PayPeriod3 = 90;
            vm.CoOptEntity.RecPeriod1 = 15; vm.CoOptEntity.RecPeriod2 = 45; vm.CoOptEntity.RecPeriod3 = 75;
            vm.CoOptEntity.SendOutlook = true;
            vm.CoOptEntity.EmailFrom = "accounts@example.com";

            // Adding a WA line field with false offers "Field 1" among the field names that can be
            // picked.
            vm.WAAddDocumentsLineFieldCommand.Execute(false);
            Assert.Contains("Field 1", vm.WADocOptFieldsList);
            vm.WAOptLineFieldEntity.Field = "Field 1";
            vm.WAOptLineFieldEntity.Caption = "Bay";
            vm.WASaveDocumentsLineFieldCommand.Execute(null);
            // Saving the line field sets IsWAAddFieldClosed, which is the add dialog's signal to
            // close.
            Assert.True(vm.IsWAAddFieldClosed);

            // SaveSettings returns true on success, and the reopened screen below shows what it
            // wrote.
            Assert.True(await vm.SaveSettings());

            // A second instance reads from the database, so none of the first screen's in-memory
            // values carry over.
            var reopened = new CompanyOptionsViewModel();
            await Until(() => reopened.CoOptEntity != null && reopened.WAOptLineFieldEntities != null && reopened.WAOptLineFieldEntities.Any());
            await Until(() => reopened.CoOptEntity.RecPeriod3 == 75);
            Assert.Equal("accounts@example.com", reopened.CoOptEntity.EmailFrom);
            var field = reopened.WAOptLineFieldEntities.Single();
            Assert.Equal("Bay", field.Caption);
            // The field was added only to the WA list, so the AP list must not show it.
            Assert.DoesNotContain(reopened.APOptLineFieldEntities, f => f.Caption == "Bay");
        }
    }
}
