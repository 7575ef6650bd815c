// The tender types screen without its window: a new tender type is offered the next display order,
// passing over the one the split payment holds, and is saved with it (012's TenderTypesDB on the stand-in).
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class TenderTypesViewModelTests
    {
        public TenderTypesViewModelTests(SqlServerFixture server)
        {
            // xUnit builds a new instance of the class for each test, so the database is opened
            // again before every test; the connection string that Open returns isn't needed here
            // because this class only reads back through TenderTypesDB.
            RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Polls the condition up to 100 times, 50 ms apart (about five seconds), then asserts it.
        /// A load or save that never finishes therefore fails the test with a false assertion
        /// instead of hanging it.
        /// </summary>
        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task NewTenderTypeTakesTheNextOrderPastTheSplitPayment()
        {
            var db = new TenderTypesDB();
            // Display orders 1 and 2 are taken by CASH and SPLIT PAYMENT, so the next free order
            // is 3.
            await db.AddTenderType(new TenderTypesEntity { Name = "CASH", Description = "Cash", DisplayOrder = 1 });
            await db.AddTenderType(new TenderTypesEntity { Name = "SPLIT PAYMENT", Description = "Split payment", DisplayOrder = 2 });
            var vm = new TenderTypesViewModel();
            bool closed = false;
            vm.eventCloseAddForm += () => closed = true;
            // The view model loads its list after the constructor returns, so the count is polled
            // before the add form is opened.
            await Until(() => vm.TenderTypes.Count == 3); // with the on-account tender every company has

            vm.OpenAddFormCommand.Execute(false);
            // The add form is opened with Execute(false) and offers 3, the order after CASH 1 and
            // SPLIT PAYMENT 2.
            Assert.Equal(3, vm.DisplayOrder);
            vm.Name = "CARD";
            vm.Description = "Card";
            // The save runs asynchronously and signals completion through eventCloseAddForm, so
            // the test waits on closed before it reads the stored row back.
            vm.SaveCommand.Execute(false);
            await Until(() => closed);

            Assert.Equal(3, (await db.GetTenderTypesList()).Single(t => t.Name == "CARD").DisplayOrder);
        }

        [Fact]
        public async Task TenderTypeAddedAfterAnEditStartsWithoutTheEditedTypesSettings()
        {
            var db = new TenderTypesDB();
            // The CARD type carries a non-empty PEDIdList and both flags set, so any of these
            // values leaking into the next added type would show up in the final check.
            await db.AddTenderType(new TenderTypesEntity { Name = "CARD", Description = "Card", DisplayOrder = 1, PEDIdList = "PED1,", IsMGAIntegration = true, IsLayBy = true });
            var vm = new TenderTypesViewModel();
            bool closed = false;
            vm.eventCloseAddForm += () => closed = true;
            await Until(() => vm.TenderTypes.Count == 2);

            // The type is picked from SelectedTenderTypes rather than from TenderTypes.
            vm.SelectedTenderType = vm.SelectedTenderTypes.Single(t => t.Name == "CARD");
            // Execute(true) opens the form to edit the selected type. IsMGAIntegration turning
            // true is taken as the sign that CARD's settings have been loaded into the form.
            vm.OpenAddFormCommand.Execute(true);
            await Until(() => vm.IsMGAIntegration);
            // Execute(false) then opens the add form on the same view model, while its fields
            // still hold CARD's values from the edit.
            vm.OpenAddFormCommand.Execute(false);
            vm.Name = "VOUCHER";
            vm.Description = "Voucher";
            vm.SaveCommand.Execute(false);
            await Until(() => closed);

            var saved = (await db.GetTenderTypesList()).Single(t => t.Name == "VOUCHER");
            // A fresh type is expected to be stored with an empty string, not null, for PEDIdList
            // and with both flags false.
            Assert.Equal(("", false, false), (saved.PEDIdList, saved.IsMGAIntegration, saved.IsLayBy));
        }
    }
}
