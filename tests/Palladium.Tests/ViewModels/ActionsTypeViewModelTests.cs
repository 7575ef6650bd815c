// The CRM action types screen without its window: an action type is added through the view model's save
// command (012 on the stand-in), and the list it reloads hides the inactive ones while "Show Inactive" is off.
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.CRM;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    [Collection("SqlServer")]
    public class ActionsTypeViewModelTests
    {
        public ActionsTypeViewModelTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task SavedActionTypesAreListedWithoutTheInactiveOnes()
        {
            var vm = new ActionsTypeViewModel();
            int closed = 0;
            vm.eventCloseAddForm += () => closed++;
            vm.ActionType = "CALL";
            vm.ActionDescription = "Phone call";
            vm.SaveActionsTypeCommand.Execute(null);
            await Until(() => closed == 1 && vm.ActionsTypeEntities.Any(a => a.ActionType == "CALL"));

            vm.ActionType = "FAX";
            vm.ActionDescription = "Fax";
            vm.IsInactive = true;
            vm.SaveActionsTypeCommand.Execute(null);
            await Until(() => closed == 2 && vm.ActionsTypeDataEntities.Count == 2);
            Assert.Equal(new[] { "CALL" }, vm.ActionsTypeEntities.Select(a => a.ActionType));
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }
    }
}
