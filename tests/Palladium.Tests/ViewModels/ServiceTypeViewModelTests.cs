// The service types screen without its window: a service type added on the add form is saved and
// listed, and an inactive one is listed only when the inactive ones are shown (012's
// ServiceTypesDB/DeliveryDB on the stand-in).
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    [Collection("SqlServer")]
    public class ServiceTypeViewModelTests
    {
        public ServiceTypeViewModelTests(SqlServerFixture server)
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
        public async Task AddedServiceTypeIsListedAndInactiveOnesOnlyOnRequest()
        {
            var vm = new ServiceTypeViewModel();
            bool closed = false;
            vm.eventCloseAddForm += () => closed = true;

            vm.OpenAddFormCommand.Execute(false);
            vm.ServiceTypeCode = "OVN";
            vm.ServiceTypeDesc = "Overnight";
            vm.SaveCommand.Execute(null);
            await Until(() => closed);
            await Until(() => vm.ServiceTypesEntities.Any(s => s.ServiceTypeCode == "OVN"));

            closed = false;
            vm.OpenAddFormCommand.Execute(false);
            vm.ServiceTypeCode = "OLD";
            vm.ServiceTypeDesc = "Retired";
            vm.IsInactive = true;
            vm.SaveCommand.Execute(null);
            await Until(() => closed);
            await Task.Delay(300);
            Assert.DoesNotContain(vm.ServiceTypesEntities, s => s.ServiceTypeCode == "OLD");

            vm.FilterCommand.Execute(null);
            await Until(() => vm.ServiceTypesEntities.Any(s => s.ServiceTypeCode == "OLD"));
        }
    }
}
