// The customers screen's lookups through 012 on their local path: a day's trading/delivery hours,
// a currency's latest rate, the COD term, and the VAT number kept with the customer.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Customers
{
    /// <summary>
    /// Classes in the "SqlServer" collection share one SqlServerFixture, and xUnit runs them one
    /// after another rather than in parallel.
    /// </summary>
    [Collection("SqlServer")]
    public class CustomerScreenLookupTests
    {
        readonly string _cnnString;

        /// <summary>
        /// xUnit builds a new instance for each test, so Open runs before every test; the
        /// connection string it returns is kept for Run.
        /// </summary>
        public CustomerScreenLookupTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Runs a semicolon-separated batch as one command, on a connection that is opened and
        /// disposed within the call.
        /// </summary>
        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task DayHoursAreReadByDayNumberAndKind()
        {
            var db = new CustomerTradingTimesDB();
            await db.AddCustomerTradingTimes(new List<CustomerTradingTimesEntity>
            {
                new CustomerTradingTimesEntity { CustName = "TTC", Day = "Monday", EnqType = "Trading", FromTime = new TimeSpan(8, 0, 0), ToTime = new TimeSpan(17, 0, 0), IsEnabled = true },
                new CustomerTradingTimesEntity { CustName = "TTC", Day = "Monday", EnqType = "Delivery", FromTime = new TimeSpan(10, 0, 0), ToTime = new TimeSpan(12, 0, 0), IsEnabled = true },
            });

            // Day "2" must return the Monday rows, so the day number counts Sunday as 1. The same
            // customer and day give the Trading row through one call and the Delivery row through
            // the other.
            var trading = await db.GetCustomerTradingTimes("TTC", "2");
            var delivery = await db.GetCustomerDelTimes("TTC", "2");
            // No Sunday row was added, yet this call still returns an object: its Tfrom is
            // default(DateTime), not null.
            var sunday = await db.GetCustomerTradingTimes("TTC", "1");

            // Tfrom and Tto are DateTime values, so only their time of day is compared with the
            // saved TimeSpan.
            Assert.Equal(new TimeSpan(8, 0, 0), trading.Tfrom.TimeOfDay);
            Assert.Equal(new TimeSpan(17, 0, 0), trading.Tto.TimeOfDay);
            Assert.Equal(new TimeSpan(10, 0, 0), delivery.Tfrom.TimeOfDay);
            Assert.Equal(default(DateTime), sunday.Tfrom);
        }

        [Fact]
        public async Task CurrencyComesWithItsLatestRateAndTheCodTermIsFound()
        {
            // TST gets two rates, 1.5 on 2026-01-01 and 1.75 on 2026-03-01; the lookup must pick
            // the later date and its rate.
            Run("INSERT INTO tblCurrency (strCurrency, strCurrName) VALUES ('TST', 'Test money');" +
                "INSERT INTO tblCurrencyExc (strCurrency, dteDate, decRate) VALUES ('TST', '2026-01-01', 1.5), ('TST', '2026-03-01', 1.75);" +
                "INSERT INTO tblTerms (strTerm, bitCOD) VALUES ('TST COD', 1)");

            var currency = await new CurrencyDB().GetCurrencyDetailsByCur("TST");
            // GetCodTerms takes no term code. The only term inserted has bitCOD set, so COD must
            // come back true.
            var term = await new TermDB().GetCodTerms();

            Assert.Equal(1.75m, currency.ExRate);
            Assert.Equal(new DateTime(2026, 3, 1), currency.ExTime);
            Assert.True(term.COD);
        }

        [Fact]
        public async Task VatNumberIsSavedWithTheCustomer()
        {
            var db = new CustomerDB();
            await db.SaveAddEditCustomerDetails(new CustomerDetailEntity { CustomerName = "VATC", Description = "Vat Ltd", VAT = "GB123456789" });

            // GetSingleCustomer returns a sequence, and Single fails unless the save wrote exactly
            // one VATC row.
            Assert.Equal("GB123456789", (await db.GetSingleCustomer("VATC")).Single().VAT);
        }
    }
}
