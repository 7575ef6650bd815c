// 012's DeliveryMethodsDB as the delivery methods screen saves and reads a method's rates, on a
// CreateDB company database on the SQL Server stand-in: the bands the screen hung on its own rate
// row number come back on the rate's stored number.
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Warehouse
{
    [Collection("SqlServer")]
    public class DeliveryMethodsRepositoryTests
    {
        public DeliveryMethodsRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task RateBandsFollowTheirRate()
        {
            var db = new DeliveryMethodsDB();
            await db.AddDeliveryMethods(new DeliveryMethodsEntity { DelMethodCode = "ROAD" }, new List<DeliveryMethodsFEntity>(),
                new List<DeliveryMethodRatesServicesEntity> { new DeliveryMethodRatesServicesEntity { RowID = 7, DelMethodRateService = 7, PartNumber = "FREIGHT", BillingMethods = 2, DeliveryRateType = 3, MinCharge = 50m } },
                new List<DeliveryMethodRateBillingEntity> { new DeliveryMethodRateBillingEntity { DelMethodRateService = 7, From = 0m, To = 100m, Amount = 2m }, new DeliveryMethodRateBillingEntity { DelMethodRateService = 7, From = 100.01m, To = 500m, Amount = 1.5m } });

            var rows = (await db.GetRateServicesAndBillingDeliveryMethods("ROAD")).ToList();

            Assert.Equal(2, rows.Count);
            Assert.Single(rows.Select(r => r.DelMethodRateService).Distinct());
            Assert.Equal(new[] { (0m, 100m, 2m), (100.01m, 500m, 1.5m) }, rows.Select(r => (r.From, r.To, r.Amount)));
            Assert.All(rows, r => Assert.Equal(3, r.DeliveryRateType));
        }
    }
}
