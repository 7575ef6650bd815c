// 012's Yodlee bank list repository on its local path, on a CreateDB company database on the SQL
// Server stand-in.
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository.Yodlee;
using Palladium.Entities.Yodlee;
using Xunit;

namespace Palladium.Tests.Repository.Yodlee
{
    /// <summary>
    /// Same collection and fixture as the other repository tests; the result of
    /// RepositoryDatabase.Open is not kept, because the check below connects through
    /// mSysVariables.PL_CurrentConnectionString.
    /// </summary>
    [Collection("SqlServer")]
    public class YodleeRepositoryTests
    {
        public YodleeRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task FetchedBanksAreKeptOnceEachAndBroughtUpToDate()
        {
            var db = new BankDB();
            // The second save repeats Id 1 with a new name; the query then expects two rows in
            // tblYodleeBanks with Id 1 holding the new name, so saving by Id updates rather than
            // adds.
            await db.SaveBankDetails(new List<BankEntity> { new BankEntity { Id = 1, BankName = "First", CountryISOCode = "ZA" }, new BankEntity { Id = 2, BankName = "Second" } });
            await db.SaveBankDetails(new List<BankEntity> { new BankEntity { Id = 1, BankName = "First National", CountryISOCode = "ZA" } });

            using (var cn = new SqlConnection(mSysVariables.PL_CurrentConnectionString))
            using (var cmd = new SqlCommand("SELECT COUNT(*), MAX(CASE WHEN Id = 1 THEN BankName END) FROM tblYodleeBanks", cn))
            {
                cn.Open();
                using (var reader = cmd.ExecuteReader())
                {
                    // An aggregate with no GROUP BY always returns exactly one row, so Read is
                    // called once without checking its result.
                    reader.Read();
                    Assert.Equal((2, "First National"), (reader.GetInt32(0), reader.GetString(1)));
                }
            }
        }
    }
}
