// The workshop owner maintenance screen without its window: owners are added and edited through
// OwnersViewModel's add/edit form (EventOpenAddEditOwnerForm stands for the modal form) and saved
// through 012's OwnersDB on the stand-in.
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.ViewModels.Workshop.Maintenance;
using Xunit;

namespace Palladium.Tests.ViewModels.Workshop
{
    [Collection("SqlServer")]
    public class OwnersViewModelTests
    {
        public OwnersViewModelTests(SqlServerFixture server)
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
        public async Task EditingAnOwnerKeepsItsCountryWhenAnEarlierCountryNameContainsIt()
        {
            // Countries are added on the country list screen; "South Sudan" is listed before "Sudan".
            var countries = new CountryViewModel();
            countries.CountryEntities.Add(new CountryEntity { CountryCode = "SS", CountryName = "South Sudan", DisplayName = "South Sudan", TelCode = "+211" });
            countries.CountryEntities.Add(new CountryEntity { CountryCode = "SD", CountryName = "Sudan", DisplayName = "Sudan", TelCode = "+249" });
            bool closed = false;
            countries.eventCloseAddForm += () => closed = true;
            countries.AfterEditCommand.Execute(null);
            countries.SaveCommand.Execute(null);
            await Until(() => closed);

            // Added with Sudan chosen, then opened for editing and saved with no change.
            var vm = new OwnersViewModel();
            string shownCountry = null;
            int saved = 0;
            vm.EventOpenAddEditOwnerForm += () =>
            {
                if (saved == 0)
                {
                    vm.OwnerName = "O1";
                    vm.OwnerDesc = "Khartoum Transport";
                    vm.City = "Khartoum";
                    vm.SelectedCountry = "Sudan";
                }
                shownCountry = vm.SelectedCountry;
                vm.SaveOwnerCommand.Execute(null);
                saved++;
            };
            vm.NewEditOwnerCommand.Execute(false);
            await Until(() => saved == 1 && vm.OwnersList.Count == 1);
            vm.SelectedOwner = vm.OwnersList.Single();
            vm.NewEditOwnerCommand.Execute(true);
            await Until(() => saved == 2);

            Assert.Equal("Sudan", shownCountry);
            Assert.Equal("Sudan", new OwnersDB().GetAllOwners().Single().Country);
        }
    }
}
