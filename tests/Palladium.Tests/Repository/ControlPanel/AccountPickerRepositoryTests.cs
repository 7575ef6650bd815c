// 012's account picker repository on its local path, on a CreateDB company database on the SQL
// Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class AccountPickerRepositoryTests
    {
        /// <summary>
        /// Kept so the constructor can seed accounts on the same database the repository reads.
        /// </summary>
        readonly string _cnnString;

        public AccountPickerRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            // Six accounts cover each filter: a ZAR bank account, USD and EUR debtors, an inactive
            // one, a ZAR asset limited by tblAccountsSec to one user, and a type 4 sales account.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, strCurrency, bitBank, bitInactive) VALUES " +
                "('1000', 'Bank', 1, 'ZAR', 1, 0), ('1100', 'Debtors USD', 1, 'USD', 0, 0), ('1200', 'Debtors EUR', 1, 'EUR', 0, 0), ('1300', 'Old', 1, 'ZAR', 0, 1), ('1400', 'Safe', 1, 'ZAR', 0, 0), ('4000', 'Sales', 4, 'ZAR', 0, 0);" +
                "INSERT INTO tblAccountsSec (intGLNumber, strUserName) VALUES ('1400', 'Ann')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task AssetsAreOfferedInTheCurrenciesAndToTheUsersAllowed()
        {
            var db = new AccountPickerDB();

            // With home ZAR and foreign USD, the user named in tblAccountsSec gets 1000, 1100 and
            // 1400; 1200 (EUR), 1300 (inactive) and 4000 (type 4) are expected to be left out.
            Assert.Equal(new[] { "1000", "1100", "1400" }, (await db.GetAssetAccountsCY(true, false, "Ann", "USD", "ZAR")).Select(a => a.GLNumber));
            // The other user loses only 1400, the account restricted to the first user.
            Assert.Equal(new[] { "1000", "1100" }, (await db.GetAssetAccountsCY(true, false, "Bob", "USD", "ZAR")).Select(a => a.GLNumber));
            // With the flags reversed and a blank foreign currency, 1200 and 1400 are expected
            // too, so this combination returns the EUR account and the restricted one even for the
            // other user.
            Assert.Equal(new[] { "1000", "1100", "1200", "1400" }, (await db.GetAssetAccountsCY(false, true, "Bob", "", "ZAR")).Select(a => a.GLNumber));
        }

        [Fact]
        public async Task RevaluationOffersForeignAccountsNotYetOnTheGrid()
        {
            // The exclusion string names 1200 as already on the grid, holding a doubled quote as
            // SQL text would; only 1100 is expected, the one foreign account not listed.
            var accounts = await new AccountPickerDB().GetAllAccountsCY(true, false, "Bob", "", "ZAR", true, true, "'1200' ,'O''Neil')", DateTime.Today);

            Assert.Equal(new[] { "1100" }, accounts.Select(a => a.GLNumber));
        }
    }
}
