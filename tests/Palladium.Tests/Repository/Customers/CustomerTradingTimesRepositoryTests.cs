// 012's customer trading times repository on its local path, on a CreateDB company database on
// the SQL Server stand-in.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Customers
{
    [Collection("SqlServer")]
    public class CustomerTradingTimesRepositoryTests
    {
        /// <summary>
        /// The connection string from Open is not kept. This class runs no raw SQL, and
        /// CustomerTradingTimesDB is built with no arguments.
        /// </summary>
        public CustomerTradingTimesRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task TradingHoursAreSavedFoundSearchedAndDeleted()
        {
            var db = new CustomerTradingTimesDB();
            // Two Delivery rows (Monday enabled, Tuesday disabled) and one enabled Trading row for
            // Monday.
            var rows = new List<CustomerTradingTimesEntity>
            {
                new CustomerTradingTimesEntity { CustName = "C1", Day = "Monday", FromTime = TimeSpan.FromHours(8.5), ToTime = TimeSpan.FromHours(17), EnqType = "Delivery", IsEnabled = true },
                new CustomerTradingTimesEntity { CustName = "C1", Day = "Tuesday", FromTime = TimeSpan.FromHours(9), ToTime = TimeSpan.FromHours(12), EnqType = "Delivery", IsEnabled = false },
                new CustomerTradingTimesEntity { CustName = "C1", Day = "Monday", FromTime = TimeSpan.FromHours(7), ToTime = TimeSpan.FromHours(18), EnqType = "Trading", IsEnabled = true },
            };

            // AddCustomerTradingTimes returns the number of rows written, here one for each list
            // entry.
            Assert.Equal(3, await db.AddCustomerTradingTimes(rows));
            var found = (await db.FindCustomerTradingTimes("C1")).ToList();
            Assert.Equal(3, found.Count);
            // The lookup's order must put the Monday Delivery row first. TimeSpan.FromHours(8.5)
            // reads back as 08:30.
            Assert.Equal(new TimeSpan(8, 30, 0), found[0].FromTime);
            // Tuesday is disabled, and the enabled Monday row of the other kind is Trading, which
            // leaves only Monday.
            Assert.Equal(new[] { "Monday" }, (await db.GetCustomerEnabledDaysByEnquiryType("C1", "Delivery")).Select(d => d.Day));

            // DeleteCustomerTradingTimes removes every row of C1, whatever its day or kind.
            await db.DeleteCustomerTradingTimes("C1");
            Assert.Empty(await db.FindCustomerTradingTimes("C1"));
        }
    }
}
